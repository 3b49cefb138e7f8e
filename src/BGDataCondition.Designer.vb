<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BGDataCondition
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
        Me.lb_Date = New System.Windows.Forms.Label()
        Me.CB_Date_Range = New System.Windows.Forms.ComboBox()
        Me.DTP_BGFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTP_BGTo = New System.Windows.Forms.DateTimePicker()
        Me.lb_MPType = New System.Windows.Forms.Label()
        Me.cb_MP_Type = New System.Windows.Forms.ComboBox()
        Me.lb_Slot = New System.Windows.Forms.Label()
        Me.SlotComboBox1 = New Teldalor.SlotComboBox()
        Me.lb_Group = New System.Windows.Forms.Label()
        Me.ChartGroupComboBox1 = New Teldalor.BPChartGroupComboBox()
        Me.SuspendLayout()
        '
        'lb_Date
        '
        Me.lb_Date.AutoSize = True
        Me.lb_Date.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lb_Date.ForeColor = System.Drawing.Color.White
        Me.lb_Date.Location = New System.Drawing.Point(3, 11)
        Me.lb_Date.Name = "lb_Date"
        Me.lb_Date.Size = New System.Drawing.Size(42, 16)
        Me.lb_Date.TabIndex = 6
        Me.lb_Date.Text = "label1"
        '
        'CB_Date_Range
        '
        Me.CB_Date_Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Date_Range.DropDownWidth = 200
        Me.CB_Date_Range.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Date_Range.FormattingEnabled = True
        Me.CB_Date_Range.Location = New System.Drawing.Point(110, 8)
        Me.CB_Date_Range.Name = "CB_Date_Range"
        Me.CB_Date_Range.Size = New System.Drawing.Size(148, 23)
        Me.CB_Date_Range.TabIndex = 0
        '
        'DTP_BGFrom
        '
        Me.DTP_BGFrom.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BGFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_BGFrom.Location = New System.Drawing.Point(270, 9)
        Me.DTP_BGFrom.Name = "DTP_BGFrom"
        Me.DTP_BGFrom.Size = New System.Drawing.Size(100, 21)
        Me.DTP_BGFrom.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(375, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "~"
        '
        'DTP_BGTo
        '
        Me.DTP_BGTo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BGTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_BGTo.Location = New System.Drawing.Point(394, 9)
        Me.DTP_BGTo.Name = "DTP_BGTo"
        Me.DTP_BGTo.Size = New System.Drawing.Size(100, 21)
        Me.DTP_BGTo.TabIndex = 2
        '
        'lb_MPType
        '
        Me.lb_MPType.AutoSize = True
        Me.lb_MPType.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lb_MPType.ForeColor = System.Drawing.Color.White
        Me.lb_MPType.Location = New System.Drawing.Point(3, 43)
        Me.lb_MPType.Name = "lb_MPType"
        Me.lb_MPType.Size = New System.Drawing.Size(42, 16)
        Me.lb_MPType.TabIndex = 8
        Me.lb_MPType.Text = "label1"
        '
        'cb_MP_Type
        '
        Me.cb_MP_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_MP_Type.DropDownWidth = 200
        Me.cb_MP_Type.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_MP_Type.FormattingEnabled = True
        Me.cb_MP_Type.Location = New System.Drawing.Point(110, 40)
        Me.cb_MP_Type.Name = "cb_MP_Type"
        Me.cb_MP_Type.Size = New System.Drawing.Size(148, 23)
        Me.cb_MP_Type.TabIndex = 3
        '
        'lb_Slot
        '
        Me.lb_Slot.AutoSize = True
        Me.lb_Slot.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lb_Slot.ForeColor = System.Drawing.Color.White
        Me.lb_Slot.Location = New System.Drawing.Point(3, 75)
        Me.lb_Slot.Name = "lb_Slot"
        Me.lb_Slot.Size = New System.Drawing.Size(42, 16)
        Me.lb_Slot.TabIndex = 9
        Me.lb_Slot.Text = "label1"
        '
        'SlotComboBox1
        '
        Me.SlotComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotComboBox1.Location = New System.Drawing.Point(110, 72)
        Me.SlotComboBox1.Name = "SlotComboBox1"
        Me.SlotComboBox1.Size = New System.Drawing.Size(148, 23)
        Me.SlotComboBox1.TabIndex = 4
        '
        'lb_Group
        '
        Me.lb_Group.AutoSize = True
        Me.lb_Group.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lb_Group.ForeColor = System.Drawing.Color.White
        Me.lb_Group.Location = New System.Drawing.Point(3, 107)
        Me.lb_Group.Name = "lb_Group"
        Me.lb_Group.Size = New System.Drawing.Size(42, 16)
        Me.lb_Group.TabIndex = 10
        Me.lb_Group.Text = "label1"
        Me.lb_Group.Visible = False
        '
        'ChartGroupComboBox1
        '
        Me.ChartGroupComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartGroupComboBox1.Location = New System.Drawing.Point(110, 104)
        Me.ChartGroupComboBox1.Name = "ChartGroupComboBox1"
        Me.ChartGroupComboBox1.Size = New System.Drawing.Size(148, 23)
        Me.ChartGroupComboBox1.TabIndex = 5
        Me.ChartGroupComboBox1.Visible = False
        '
        'BGDataCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lb_Date)
        Me.Controls.Add(Me.CB_Date_Range)
        Me.Controls.Add(Me.DTP_BGFrom)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DTP_BGTo)
        Me.Controls.Add(Me.lb_MPType)
        Me.Controls.Add(Me.cb_MP_Type)
        Me.Controls.Add(Me.lb_Slot)
        Me.Controls.Add(Me.SlotComboBox1)
        Me.Controls.Add(Me.lb_Group)
        Me.Controls.Add(Me.ChartGroupComboBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "BGDataCondition"
        Me.Size = New System.Drawing.Size(565, 130)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lb_Date As System.Windows.Forms.Label
    Friend WithEvents CB_Date_Range As System.Windows.Forms.ComboBox
    Friend WithEvents DTP_BGFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTP_BGTo As System.Windows.Forms.DateTimePicker
    Private WithEvents lb_MPType As System.Windows.Forms.Label
    Friend WithEvents cb_MP_Type As System.Windows.Forms.ComboBox
    Private WithEvents lb_Slot As System.Windows.Forms.Label
    Friend WithEvents SlotComboBox1 As Teldalor.SlotComboBox
    Private WithEvents lb_Group As System.Windows.Forms.Label
    Friend WithEvents ChartGroupComboBox1 As Teldalor.BPChartGroupComboBox
End Class
