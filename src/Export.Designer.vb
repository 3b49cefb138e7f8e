<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Export
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents l_Path As System.Windows.Forms.Label
    Friend WithEvents PB_Next As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Cancel As System.Windows.Forms.PictureBox
    Private WithEvents tt_Export As System.Windows.Forms.ToolTip
    Public WithEvents tb_Path As System.Windows.Forms.TextBox
    Private WithEvents sfd_FileName As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Export))
        Me.l_Path = New System.Windows.Forms.Label
        Me.tb_Path = New System.Windows.Forms.TextBox
        Me.PB_Next = New System.Windows.Forms.PictureBox
        Me.PB_Cancel = New System.Windows.Forms.PictureBox
        Me.tt_Export = New System.Windows.Forms.ToolTip(Me.components)
        Me.sfd_FileName = New System.Windows.Forms.SaveFileDialog
        CType(Me.PB_Next, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'l_Path
        '
        Me.l_Path.AutoSize = True
        Me.l_Path.BackColor = System.Drawing.Color.Transparent
        Me.l_Path.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Path.Location = New System.Drawing.Point(32, 96)
        Me.l_Path.Name = "l_Path"
        Me.l_Path.Size = New System.Drawing.Size(42, 16)
        Me.l_Path.TabIndex = 0
        Me.l_Path.Text = "label1"
        '
        'tb_Path
        '
        Me.tb_Path.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Path.Location = New System.Drawing.Point(25, 115)
        Me.tb_Path.Multiline = True
        Me.tb_Path.Name = "tb_Path"
        Me.tb_Path.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Path.Size = New System.Drawing.Size(382, 99)
        Me.tb_Path.TabIndex = 3
        '
        'PB_Next
        '
        Me.PB_Next.BackColor = System.Drawing.Color.Transparent
        Me.PB_Next.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Next.Image = Global.Teldalor.My.Resources.Resources.Button_Next
        Me.PB_Next.Location = New System.Drawing.Point(212, 228)
        Me.PB_Next.Name = "PB_Next"
        Me.PB_Next.Size = New System.Drawing.Size(101, 50)
        Me.PB_Next.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Next.TabIndex = 12
        Me.PB_Next.TabStop = False
        '
        'PB_Cancel
        '
        Me.PB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.PB_Cancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Cancel.Image = Global.Teldalor.My.Resources.Resources.Button_Cancel
        Me.PB_Cancel.Location = New System.Drawing.Point(319, 228)
        Me.PB_Cancel.Name = "PB_Cancel"
        Me.PB_Cancel.Size = New System.Drawing.Size(101, 50)
        Me.PB_Cancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Cancel.TabIndex = 17
        Me.PB_Cancel.TabStop = False
        '
        'Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.pop_window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(432, 302)
        Me.Controls.Add(Me.PB_Cancel)
        Me.Controls.Add(Me.PB_Next)
        Me.Controls.Add(Me.tb_Path)
        Me.Controls.Add(Me.l_Path)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Export"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FENVELIA Pet Glucose Management System"
        CType(Me.PB_Next, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
