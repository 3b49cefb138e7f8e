<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddNewUser
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lb_Title = New System.Windows.Forms.Label
        Me.lb_UserID = New System.Windows.Forms.Label
        Me.TB_UserID = New System.Windows.Forms.TextBox
        Me.lb_UserName = New System.Windows.Forms.Label
        Me.TB_UserName = New System.Windows.Forms.TextBox
        Me.PB_Save = New System.Windows.Forms.PictureBox
        Me.PB_Cancel = New System.Windows.Forms.PictureBox
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lb_Title
        '
        Me.lb_Title.AutoSize = True
        Me.lb_Title.BackColor = System.Drawing.Color.Transparent
        Me.lb_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lb_Title.ForeColor = System.Drawing.Color.Navy
        Me.lb_Title.Location = New System.Drawing.Point(30, 25)
        Me.lb_Title.Name = "lb_Title"
        '
        'lb_UserID
        '
        Me.lb_UserID.AutoSize = True
        Me.lb_UserID.BackColor = System.Drawing.Color.Transparent
        Me.lb_UserID.Location = New System.Drawing.Point(40, 80)
        Me.lb_UserID.Name = "lb_UserID"
        '
        'TB_UserID
        '
        Me.TB_UserID.Location = New System.Drawing.Point(150, 76)
        Me.TB_UserID.MaxLength = 20
        Me.TB_UserID.Name = "TB_UserID"
        Me.TB_UserID.Size = New System.Drawing.Size(220, 22)
        Me.TB_UserID.TabIndex = 0
        '
        'lb_UserName
        '
        Me.lb_UserName.AutoSize = True
        Me.lb_UserName.BackColor = System.Drawing.Color.Transparent
        Me.lb_UserName.Location = New System.Drawing.Point(40, 120)
        Me.lb_UserName.Name = "lb_UserName"
        '
        'TB_UserName
        '
        Me.TB_UserName.Location = New System.Drawing.Point(150, 116)
        Me.TB_UserName.MaxLength = 50
        Me.TB_UserName.Name = "TB_UserName"
        Me.TB_UserName.Size = New System.Drawing.Size(220, 22)
        Me.TB_UserName.TabIndex = 1
        '
        'PB_Save
        '
        Me.PB_Save.BackColor = System.Drawing.Color.Transparent
        Me.PB_Save.Image = Global.Teldalor.My.Resources.Resources.Button_Save
        Me.PB_Save.Location = New System.Drawing.Point(100, 170)
        Me.PB_Save.Name = "PB_Save"
        Me.PB_Save.Size = New System.Drawing.Size(100, 50)
        Me.PB_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'PB_Cancel
        '
        Me.PB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.PB_Cancel.Image = Global.Teldalor.My.Resources.Resources.Button_Cancel
        Me.PB_Cancel.Location = New System.Drawing.Point(220, 170)
        Me.PB_Cancel.Name = "PB_Cancel"
        Me.PB_Cancel.Size = New System.Drawing.Size(100, 50)
        Me.PB_Cancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'AddNewUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.pop_window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(420, 250)
        Me.Controls.Add(Me.lb_Title)
        Me.Controls.Add(Me.lb_UserID)
        Me.Controls.Add(Me.TB_UserID)
        Me.Controls.Add(Me.lb_UserName)
        Me.Controls.Add(Me.TB_UserName)
        Me.Controls.Add(Me.PB_Save)
        Me.Controls.Add(Me.PB_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.Teldalor.My.Resources.Resources.Teldalor_Desktop_
        Me.Name = "AddNewUser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_Title As System.Windows.Forms.Label
    Friend WithEvents lb_UserID As System.Windows.Forms.Label
    Friend WithEvents TB_UserID As System.Windows.Forms.TextBox
    Friend WithEvents lb_UserName As System.Windows.Forms.Label
    Friend WithEvents TB_UserName As System.Windows.Forms.TextBox
    Friend WithEvents PB_Save As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Cancel As System.Windows.Forms.PictureBox
End Class
