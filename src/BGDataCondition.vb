''' <summary>
''' Filter rows of the BG list, chart and report screens: date range, parameter, meal slot and, for
''' Chart, the grouping. The screens read the controls directly.
''' </summary>
Public Class BGDataCondition
    Private DCType As DataConditionType

    Public Enum DataConditionType
        DataList
        Chart
    End Enum

    Public Property ConditionType() As DataConditionType
        Get
            Return DCType
        End Get
        Set(ByVal value As DataConditionType)
            DCType = value
        End Set
    End Property

    ''' <summary>
    ''' Fills and selects every list at once, because the screens read SelectedValue right after.
    ''' ConditionType must be set first. The date range starts at Month_1 (the last month) and the
    ''' slot at Gen.
    ''' </summary>
    Public Sub addComboBoxData()
        lb_Date.Text = MainForm.rm.GetString("Condition_Range")
        lb_MPType.Text = MainForm.rm.GetString("Condition_MPType")
        lb_Slot.Text = MainForm.rm.GetString("Condition_Slot")
        lb_Group.Text = MainForm.rm.GetString("Condition_CharGroup")
        PublicFunction.setDateTimePickerFormat(DTP_BGFrom)
        PublicFunction.setDateTimePickerFormat(DTP_BGTo)

        Dim dt As New DataTable
        dt.Columns.Add("name", GetType(System.String))
        dt.Columns.Add("value", GetType(System.Int32))
        ' Enum order is value order: last month, 2 months, half year, year, 99 All, 100 Userdefine.
        For Each r As PublicFunction.DateRange In [Enum].GetValues(GetType(PublicFunction.DateRange))
            dt.Rows.Add(PublicFunction.DateRange2Lang(r), r)
        Next
        CB_Date_Range.DataSource = dt
        CB_Date_Range.DisplayMember = "name"
        CB_Date_Range.ValueMember = "value"
        ' Setting SelectedIndex does not raise SelectionChangeCommitted, so the pickers are set by
        ' calling the handler.
        CB_Date_Range.SelectedIndex = 0
        CB_Date_Range_SelectionChangeCommitted(CB_Date_Range, EventArgs.Empty)

        ' Values are DB_MPType numbers as text. 99 (all types) is offered only by the list: the
        ' chart and the report look up a unit and a target for the chosen type, and 99 has none.
        Dim dtMP As DataTable = PublicFunction.getSoftwareSetting("MPShow")
        If DCType = DataConditionType.DataList Then
            dtMP.Rows.Add(MainForm.rm.GetString("RAll"), 99)
        End If
        cb_MP_Type.DataSource = dtMP
        cb_MP_Type.DisplayMember = "Display"
        cb_MP_Type.ValueMember = "Value"

        SlotComboBox1.addSlotData(SlotComboBox.ComboBoxType.Query)

        lb_Group.Visible = (DCType = DataConditionType.Chart)
        ChartGroupComboBox1.Visible = lb_Group.Visible
        If DCType = DataConditionType.Chart Then
            ChartGroupComboBox1.addChartGroupData()
        End If
        ' After the texts are set, since the label widths decide where the input column starts.
        AdjustObject()
    End Sub

    ''' <summary>
    ''' Sets the pickers for the chosen range. They are shown again and disabled first, so only
    ''' Userdefine can edit them and All hides them.
    ''' </summary>
    Private Sub CB_Date_Range_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Date_Range.SelectionChangeCommitted
        BPDataCondition.setDateRange(CInt(CB_Date_Range.SelectedValue), DTP_BGFrom, Label3, DTP_BGTo)
    End Sub

    ''' <summary>
    ''' The inputs start 8 px after the widest visible label; the date pickers follow the range list.
    ''' </summary>
    Private Sub AdjustObject()
        Dim LabelX As Integer = Math.Max(lb_Date.Width, Math.Max(lb_MPType.Width, lb_Slot.Width))
        If DCType = DataConditionType.Chart Then
            LabelX = Math.Max(LabelX, lb_Group.Width)
        End If
        LabelX += lb_Date.Left + 8

        CB_Date_Range.Left = LabelX
        DTP_BGFrom.Left = CB_Date_Range.Right + 12
        Label3.Left = DTP_BGFrom.Right + 5
        DTP_BGTo.Left = Label3.Right + 5
        cb_MP_Type.Left = LabelX
        SlotComboBox1.Left = LabelX
        ChartGroupComboBox1.Left = LabelX
    End Sub
End Class
