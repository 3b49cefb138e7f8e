<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoftwareSet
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
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SoftwareSet))
        Me.TT_SoftwareSet = New System.Windows.Forms.ToolTip(Me.components)
        Me.dataGridView1 = New System.Windows.Forms.DataGridView
        Me.lb_personalUnit = New System.Windows.Forms.Label
        Me.lb_ParameterUnit = New System.Windows.Forms.Label
        Me.DGV_personal = New System.Windows.Forms.DataGridView
        Me.PB_Save = New System.Windows.Forms.PictureBox
        Me.label1 = New System.Windows.Forms.Label
        CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_personal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataGridView1
        '
        Me.dataGridView1.AllowUserToAddRows = False
        Me.dataGridView1.AllowUserToDeleteRows = False
        Me.dataGridView1.AllowUserToResizeColumns = False
        Me.dataGridView1.AllowUserToResizeRows = False
        Me.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridView1.Location = New System.Drawing.Point(395, 177)
        Me.dataGridView1.Name = "dataGridView1"
        Me.dataGridView1.RowTemplate.Height = 24
        Me.dataGridView1.Size = New System.Drawing.Size(302, 292)
        Me.dataGridView1.TabIndex = 29
        AddHandler Me.dataGridView1.CellFormatting, New System.Windows.Forms.DataGridViewCellFormattingEventHandler(AddressOf Me.ComboGrid_CellFormatting)
        AddHandler Me.dataGridView1.CellValueChanged, New System.Windows.Forms.DataGridViewCellEventHandler(AddressOf Me.ComboGrid_CellValueChanged)
        AddHandler Me.dataGridView1.EditingControlShowing, New System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(AddressOf Me.ComboGrid_EditingControlShowing)
        '
        'lb_personalUnit
        '
        Me.lb_personalUnit.AutoSize = True
        Me.lb_personalUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_personalUnit.ForeColor = System.Drawing.Color.White
        Me.lb_personalUnit.Location = New System.Drawing.Point(392, 15)
        Me.lb_personalUnit.Name = "lb_personalUnit"
        Me.lb_personalUnit.Size = New System.Drawing.Size(46, 16)
        Me.lb_personalUnit.TabIndex = 27
        Me.lb_personalUnit.Text = "Label1"
        Me.lb_personalUnit.Visible = False
        '
        'lb_ParameterUnit
        '
        Me.lb_ParameterUnit.AutoSize = True
        Me.lb_ParameterUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_ParameterUnit.ForeColor = System.Drawing.Color.White
        Me.lb_ParameterUnit.Location = New System.Drawing.Point(392, 152)
        Me.lb_ParameterUnit.Name = "lb_ParameterUnit"
        Me.lb_ParameterUnit.Size = New System.Drawing.Size(46, 16)
        Me.lb_ParameterUnit.TabIndex = 27
        Me.lb_ParameterUnit.Text = "Label1"
        Me.lb_ParameterUnit.Visible = False
        '
        'DGV_personal
        '
        Me.DGV_personal.AllowUserToAddRows = False
        Me.DGV_personal.AllowUserToResizeColumns = False
        Me.DGV_personal.AllowUserToResizeRows = False
        Me.DGV_personal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_personal.Location = New System.Drawing.Point(395, 40)
        Me.DGV_personal.Name = "DGV_personal"
        Me.DGV_personal.RowTemplate.Height = 24
        Me.DGV_personal.Size = New System.Drawing.Size(302, 99)
        Me.DGV_personal.TabIndex = 30
        AddHandler Me.DGV_personal.EditingControlShowing, New System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(AddressOf Me.ComboGrid_EditingControlShowing)
        AddHandler Me.DGV_personal.EditingControlShowing, New System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(AddressOf Me.DGV_personal_EditingControlShowing)
        AddHandler Me.DGV_personal.CellFormatting, New System.Windows.Forms.DataGridViewCellFormattingEventHandler(AddressOf Me.ComboGrid_CellFormatting)
        AddHandler Me.DGV_personal.CellValueChanged, New System.Windows.Forms.DataGridViewCellEventHandler(AddressOf Me.ComboGrid_CellValueChanged)
        '
        'PB_Save
        '
        Me.PB_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Save.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PB_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Save.Image = CType(resources.GetObject("PB_Save.Image"), System.Drawing.Image)
        Me.PB_Save.Location = New System.Drawing.Point(585, 488)
        Me.PB_Save.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_Save.Name = "PB_Save"
        Me.PB_Save.Size = New System.Drawing.Size(106, 59)
        Me.PB_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Save.TabIndex = 13
        Me.PB_Save.TabStop = False
        AddHandler Me.PB_Save.MouseLeave, New System.EventHandler(AddressOf Me.PB_Save_MouseLeave)
        AddHandler Me.PB_Save.Click, New System.EventHandler(AddressOf Me.PB_Save_Click)
        AddHandler Me.PB_Save.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Me.PB_Save_MouseDown)
        AddHandler Me.PB_Save.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Me.PB_Save_MouseUp)
        AddHandler Me.PB_Save.MouseEnter, New System.EventHandler(AddressOf Me.PB_Save_MouseEnter)
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.label1.ForeColor = System.Drawing.Color.White
        Me.label1.Location = New System.Drawing.Point(595, 142)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(42, 16)
        Me.label1.TabIndex = 31
        Me.label1.Text = "label1"
        '
        'SoftwareSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.DGV_personal)
        Me.Controls.Add(Me.dataGridView1)
        Me.Controls.Add(Me.lb_ParameterUnit)
        Me.Controls.Add(Me.lb_personalUnit)
        Me.Controls.Add(Me.PB_Save)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "SoftwareSet"
        Me.Size = New System.Drawing.Size(718, 555)
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.SoftwareSet_Load)
        CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_personal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend PB_Save As PictureBox
    Friend TT_SoftwareSet As ToolTip
    Private dataGridView1 As DataGridView
    Friend lb_personalUnit As Label
    Friend lb_ParameterUnit As Label
    Private DGV_personal As System.Windows.Forms.DataGridView
    Private label1 As System.Windows.Forms.Label
End Class
