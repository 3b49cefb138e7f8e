<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BGDataList
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫處置以清除元件清單。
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BGDataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PB_OK = New System.Windows.Forms.PictureBox()
        Me.PB_Export = New System.Windows.Forms.PictureBox()
        Me.TT_BGDataList = New System.Windows.Forms.ToolTip(Me.components)
        Me.l_ExportStatus = New System.Windows.Forms.Label()
        Me.BgDataCondition1 = New Teldalor.BGDataCondition()
        CType(Me.BGDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BGDataGridView1
        '
        Me.BGDataGridView1.AllowUserToAddRows = False
        Me.BGDataGridView1.AllowUserToDeleteRows = False
        Me.BGDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.BGDataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BGDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BGDataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.BGDataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Fuchsia
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BGDataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BGDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BGDataGridView1.Location = New System.Drawing.Point(19, 129)
        Me.BGDataGridView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BGDataGridView1.MultiSelect = False
        Me.BGDataGridView1.Name = "BGDataGridView1"
        Me.BGDataGridView1.ReadOnly = True
        Me.BGDataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BGDataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.BGDataGridView1.RowHeadersVisible = False
        Me.BGDataGridView1.RowTemplate.Height = 24
        Me.BGDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BGDataGridView1.Size = New System.Drawing.Size(687, 428)
        Me.BGDataGridView1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PB_OK)
        Me.GroupBox1.Controls.Add(Me.PB_Export)
        Me.GroupBox1.Controls.Add(Me.BgDataCondition1)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(687, 122)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'PB_OK
        '
        Me.PB_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_OK.Image = Global.Teldalor.My.Resources.Resources.Button_OK
        Me.PB_OK.Location = New System.Drawing.Point(583, 13)
        Me.PB_OK.Name = "PB_OK"
        Me.PB_OK.Size = New System.Drawing.Size(100, 50)
        Me.PB_OK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_OK.TabIndex = 6
        Me.PB_OK.TabStop = False
        '
        'PB_Export
        '
        Me.PB_Export.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_Export.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Export.Image = Global.Teldalor.My.Resources.Resources.Button_AddNew
        Me.PB_Export.Location = New System.Drawing.Point(583, 64)
        Me.PB_Export.Name = "PB_Export"
        Me.PB_Export.Size = New System.Drawing.Size(100, 50)
        Me.PB_Export.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_Export.TabIndex = 8
        Me.PB_Export.TabStop = False
        '
        'l_ExportStatus
        '
        Me.l_ExportStatus.AutoSize = True
        Me.l_ExportStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_ExportStatus.ForeColor = System.Drawing.Color.White
        Me.l_ExportStatus.Location = New System.Drawing.Point(22, 141)
        Me.l_ExportStatus.Name = "l_ExportStatus"
        Me.l_ExportStatus.Size = New System.Drawing.Size(54, 19)
        Me.l_ExportStatus.TabIndex = 10
        Me.l_ExportStatus.Text = "label1"
        '
        'BgDataCondition1
        '
        Me.BgDataCondition1.ConditionType = Teldalor.BGDataCondition.DataConditionType.DataList
        Me.BgDataCondition1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BgDataCondition1.Location = New System.Drawing.Point(6, 11)
        Me.BgDataCondition1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BgDataCondition1.Name = "BgDataCondition1"
        Me.BgDataCondition1.Size = New System.Drawing.Size(580, 97)
        Me.BgDataCondition1.TabIndex = 7
        '
        'BGDataList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.l_ExportStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BGDataGridView1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BGDataList"
        Me.Size = New System.Drawing.Size(718, 584)
        CType(Me.BGDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BGDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PB_OK As System.Windows.Forms.PictureBox
    Public WithEvents BgDataCondition1 As Teldalor.BGDataCondition
    Friend WithEvents TT_BGDataList As System.Windows.Forms.ToolTip
    Friend WithEvents PB_Export As System.Windows.Forms.PictureBox
    Private WithEvents l_ExportStatus As System.Windows.Forms.Label

End Class
