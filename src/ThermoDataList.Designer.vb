<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThermoDataList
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.l_ExportStatus = New System.Windows.Forms.Label()
        Me.PB_Export = New System.Windows.Forms.PictureBox()
        Me.PB_OK = New System.Windows.Forms.PictureBox()
        Me.TT_ThermoDataList = New System.Windows.Forms.ToolTip(Me.components)
        Me.ThermoDataGridView1 = New System.Windows.Forms.DataGridView()
        Me.BpDataCondition1 = New Teldalor.BPDataCondition()
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThermoDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'l_ExportStatus
        '
        Me.l_ExportStatus.AutoSize = True
        Me.l_ExportStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_ExportStatus.ForeColor = System.Drawing.Color.White
        Me.l_ExportStatus.Location = New System.Drawing.Point(22, 141)
        Me.l_ExportStatus.Name = "l_ExportStatus"
        Me.l_ExportStatus.Size = New System.Drawing.Size(54, 19)
        Me.l_ExportStatus.TabIndex = 19
        Me.l_ExportStatus.Text = "label1"
        '
        'PB_Export
        '
        Me.PB_Export.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_Export.Image = Global.Teldalor.My.Resources.Resources.Button_AddNew
        Me.PB_Export.Location = New System.Drawing.Point(599, 62)
        Me.PB_Export.Name = "PB_Export"
        Me.PB_Export.Size = New System.Drawing.Size(100, 50)
        Me.PB_Export.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_Export.TabIndex = 18
        Me.PB_Export.TabStop = False
        '
        'PB_OK
        '
        Me.PB_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_OK.Image = Global.Teldalor.My.Resources.Resources.Button_OK
        Me.PB_OK.Location = New System.Drawing.Point(599, 11)
        Me.PB_OK.Name = "PB_OK"
        Me.PB_OK.Size = New System.Drawing.Size(100, 50)
        Me.PB_OK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_OK.TabIndex = 17
        Me.PB_OK.TabStop = False
        '
        'ThermoDataGridView1
        '
        Me.ThermoDataGridView1.AllowUserToAddRows = False
        Me.ThermoDataGridView1.AllowUserToDeleteRows = False
        Me.ThermoDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ThermoDataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ThermoDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ThermoDataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.ThermoDataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ThermoDataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ThermoDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ThermoDataGridView1.Location = New System.Drawing.Point(17, 129)
        Me.ThermoDataGridView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ThermoDataGridView1.MultiSelect = False
        Me.ThermoDataGridView1.Name = "ThermoDataGridView1"
        Me.ThermoDataGridView1.ReadOnly = True
        Me.ThermoDataGridView1.RowHeadersVisible = False
        Me.ThermoDataGridView1.RowTemplate.Height = 24
        Me.ThermoDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ThermoDataGridView1.Size = New System.Drawing.Size(687, 428)
        Me.ThermoDataGridView1.TabIndex = 13
        '
        'BpDataCondition1
        '
        Me.BpDataCondition1.ConditionType = Teldalor.BPDataCondition.DataConditionType.DataList
        Me.BpDataCondition1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BpDataCondition1.Location = New System.Drawing.Point(14, 0)
        Me.BpDataCondition1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BpDataCondition1.Name = "BpDataCondition1"
        Me.BpDataCondition1.Size = New System.Drawing.Size(695, 127)
        Me.BpDataCondition1.TabIndex = 12
        '
        'ThermoDataList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.l_ExportStatus)
        Me.Controls.Add(Me.PB_Export)
        Me.Controls.Add(Me.PB_OK)
        Me.Controls.Add(Me.ThermoDataGridView1)
        Me.Controls.Add(Me.BpDataCondition1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ThermoDataList"
        Me.Size = New System.Drawing.Size(718, 584)
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThermoDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents l_ExportStatus As System.Windows.Forms.Label
    Friend WithEvents PB_Export As System.Windows.Forms.PictureBox
    Friend WithEvents PB_OK As System.Windows.Forms.PictureBox
    Friend WithEvents TT_ThermoDataList As System.Windows.Forms.ToolTip
    Friend WithEvents ThermoDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents BpDataCondition1 As Teldalor.BPDataCondition

End Class
