<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.Panel_Menu = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel_Main = New System.Windows.Forms.Panel
        Me.lb_User = New System.Windows.Forms.Label
        Me.CB_User = New System.Windows.Forms.ComboBox
        Me.lb_UserName = New System.Windows.Forms.Label
        Me.BT_AddUser = New System.Windows.Forms.Button
        Me.BT_DelUser = New System.Windows.Forms.Button
        Me.PB_Min = New System.Windows.Forms.PictureBox
        Me.PB_Close = New System.Windows.Forms.PictureBox
        CType(Me.PB_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Menu
        '
        Me.Panel_Menu.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Menu.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.Panel_Menu.Location = New System.Drawing.Point(8, 56)
        Me.Panel_Menu.Name = "Panel_Menu"
        Me.Panel_Menu.Size = New System.Drawing.Size(160, 584)
        '
        'Panel_Main
        '
        Me.Panel_Main.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel_Main.Location = New System.Drawing.Point(174, 56)
        Me.Panel_Main.Name = "Panel_Main"
        Me.Panel_Main.Size = New System.Drawing.Size(718, 584)
        '
        'lb_User
        '
        Me.lb_User.AutoSize = True
        Me.lb_User.BackColor = System.Drawing.Color.Transparent
        Me.lb_User.Location = New System.Drawing.Point(174, 20)
        Me.lb_User.Name = "lb_User"
        '
        'CB_User
        '
        Me.CB_User.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_User.Location = New System.Drawing.Point(230, 16)
        Me.CB_User.Name = "CB_User"
        Me.CB_User.Size = New System.Drawing.Size(150, 20)
        '
        'lb_UserName
        '
        Me.lb_UserName.AutoSize = True
        Me.lb_UserName.BackColor = System.Drawing.Color.Transparent
        Me.lb_UserName.Location = New System.Drawing.Point(390, 20)
        Me.lb_UserName.Name = "lb_UserName"
        '
        'BT_AddUser
        '
        Me.BT_AddUser.Location = New System.Drawing.Point(560, 14)
        Me.BT_AddUser.Name = "BT_AddUser"
        Me.BT_AddUser.Size = New System.Drawing.Size(100, 26)
        '
        'BT_DelUser
        '
        Me.BT_DelUser.Location = New System.Drawing.Point(666, 14)
        Me.BT_DelUser.Name = "BT_DelUser"
        Me.BT_DelUser.Size = New System.Drawing.Size(100, 26)
        '
        'PB_Min
        '
        Me.PB_Min.BackColor = System.Drawing.Color.Transparent
        Me.PB_Min.Image = Global.Teldalor.My.Resources.Resources.Button_Min
        Me.PB_Min.Location = New System.Drawing.Point(830, 10)
        Me.PB_Min.Name = "PB_Min"
        Me.PB_Min.Size = New System.Drawing.Size(28, 28)
        Me.PB_Min.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PB_Close
        '
        Me.PB_Close.BackColor = System.Drawing.Color.Transparent
        Me.PB_Close.Image = Global.Teldalor.My.Resources.Resources.Button_Close
        Me.PB_Close.Location = New System.Drawing.Point(862, 10)
        Me.PB_Close.Name = "PB_Close"
        Me.PB_Close.Size = New System.Drawing.Size(28, 28)
        Me.PB_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.MainForm
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(900, 648)
        Me.Controls.Add(Me.Panel_Menu)
        Me.Controls.Add(Me.Panel_Main)
        Me.Controls.Add(Me.lb_User)
        Me.Controls.Add(Me.CB_User)
        Me.Controls.Add(Me.lb_UserName)
        Me.Controls.Add(Me.BT_AddUser)
        Me.Controls.Add(Me.BT_DelUser)
        Me.Controls.Add(Me.PB_Min)
        Me.Controls.Add(Me.PB_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.Teldalor.My.Resources.Resources.Teldalor_Desktop_
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PB_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Menu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel_Main As System.Windows.Forms.Panel
    Friend WithEvents lb_User As System.Windows.Forms.Label
    Friend WithEvents CB_User As System.Windows.Forms.ComboBox
    Friend WithEvents lb_UserName As System.Windows.Forms.Label
    Friend WithEvents BT_AddUser As System.Windows.Forms.Button
    Friend WithEvents BT_DelUser As System.Windows.Forms.Button
    Friend WithEvents PB_Min As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Close As System.Windows.Forms.PictureBox
End Class
