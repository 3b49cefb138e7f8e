<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenuItem
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.Container

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(7, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 30)
        Me.Panel1.TabIndex = 0
        AddHandler Me.Panel1.MouseLeave, AddressOf Me.Item_MouseLeave
        AddHandler Me.Panel1.MouseDown, AddressOf Me.Item_MouseDown
        AddHandler Me.Panel1.MouseClick, AddressOf Me.Panel1_MouseClick
        AddHandler Me.Panel1.MouseEnter, AddressOf Me.Item_MouseEnter
        AddHandler Me.Panel1.MouseUp, AddressOf Me.Item_MouseUp
        '
        'MenuItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel1)
        Me.Name = "MenuItem"
        Me.Size = New System.Drawing.Size(150, 38)
        AddHandler MyBase.Load, AddressOf Me.MenuItem_Load
        Me.ResumeLayout(False)

    End Sub
    Private Panel1 As System.Windows.Forms.Panel

End Class
