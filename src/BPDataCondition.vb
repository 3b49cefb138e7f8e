''' <summary>
''' A settings panel that lets the user pick a date range and a time-of-day range, plus a group when
''' shown as a chart or report. The host sets ConditionType before the panel loads, because Load and
''' the layout code read it to choose the size and which rows to show. The host then calls
''' addComboBoxData to fill the lists with localized text, and that method ends by laying out the
''' controls. Each committed selection in a list resets the matching pair of pickers. The date logic
''' lives in a shared method so that another panel can drive its own pickers with it.
''' </summary>
Public Class BPDataCondition
    Private Lang As String
    Private DCType As DataConditionType

    Public Enum DataConditionType
        DataList
        Chart
        Report
    End Enum

    Public Property ConditionType() As DataConditionType

        Get
            Return DCType
        End Get
        Set(ByVal value As DataConditionType)
            DCType = value
        End Set
    End Property

    Private Sub BPDataCondition_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        GroupBox1.Width = Me.Width - 10
    End Sub
    Private Sub BPDataCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        PublicFunction.setDateTimePickerFormat(DTP_BGFrom)
        PublicFunction.setDateTimePickerFormat(DTP_BGTo)

        ' The group box is sized by hand to stay 10 pixels narrower than the panel.
        GroupBox1.Width = Me.Width - 10
        DTP_BGFrom.Enabled = False
        DTP_BGTo.Enabled = False

        ' These values match the first date-range entry, one month back to today, which
        ' addComboBoxData selects.
        DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
        DTP_BGTo.Value = Today

        CB_TimeRange.SelectedValue = 1 'Select Am
        ' The pickers show only the hour, so they start at the whole day, as the first (all) entry
        ' sets them; a user-defined range then changes only their hours.
        DateTimePicker1.Value = New Date(2006, 10, 20, 0, 0, 0)
        DateTimePicker2.Value = New Date(2006, 10, 20, 23, 59, 0)
        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False

        ' The default height suits the two-row layout. Chart and Report both switch to the taller
        ' box below.
        GroupBox1.Size = New Size(687, 115)
        If DCType = DataConditionType.Chart Then
            lb_Group.Visible = True
            BpChartGroupComboBox1.Visible = True
            GroupBox1.Size = New Size(687, 139)
        ElseIf DCType = DataConditionType.Report Then
            '控制顯示平均值範圍的 按鈕顯示與否
            GroupBox1.Size = New Size(687, 139)
            lb_Group.Visible = True
            lb_Group.Text = MainForm.rm.GetString("Condition_CharGroup")
        End If

    End Sub

    Public Sub addComboBoxData()
        lb_Date.Text = MainForm.rm.GetString("Condition_Range")
        lb_Time.Text = MainForm.rm.GetString("Condition_Range_Time")
        lb_Group.Text = MainForm.rm.GetString("Condition_CharGroup")

        Dim dt As New DataTable

        dt.Columns.Add("name", GetType(System.String))
        dt.Columns.Add("value", GetType(System.Int32))

        ' Each row pairs the localized name with the enum value. SelectionChangeCommitted reads
        ' that value back through ValueMember and passes it to setDateRange.
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.Month_1), PublicFunction.DateRange.Month_1})
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.Month_2), PublicFunction.DateRange.Month_2})
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.halfyear), PublicFunction.DateRange.halfyear})
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.year), PublicFunction.DateRange.year})
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.All), PublicFunction.DateRange.All})
        dt.Rows.Add(New Object() {PublicFunction.DateRange2Lang(PublicFunction.DateRange.Userdefine), PublicFunction.DateRange.Userdefine})

        CB_DataRange.DataSource = dt
        CB_DataRange.DisplayMember = "name"
        CB_DataRange.ValueMember = "value"
        CB_DataRange.SelectedIndex = 0

        ' The order in which these items are added fixes the indices that
        ' CB_TimeRange_SelectionChangeCommitted switches on, so reordering them breaks that
        ' mapping.
        CB_TimeRange.Items.Add(MainForm.rm.GetString("RAll"))
        CB_TimeRange.Items.Add(MainForm.rm.GetString("Time_AM"))
        CB_TimeRange.Items.Add(MainForm.rm.GetString("Time_PM"))
        CB_TimeRange.Items.Add(MainForm.rm.GetString("UserDefine"))
        CB_TimeRange.SelectedIndex = 0

        If DCType = DataConditionType.Chart Then
            BpChartGroupComboBox1.addBPChartGroupData()
        End If
        ' Layout runs last, so it uses the label widths as they stand after the label texts above
        ' are assigned.
        AdjustObject()
    End Sub

    Private Sub CB_DataRange_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_DataRange.SelectionChangeCommitted
        setDateRange(CInt(CB_DataRange.SelectedValue), DTP_BGFrom, Label4, DTP_BGTo)
    End Sub

    ''' <summary>
    ''' Sets the date pickers (and the "~" label between them) for a DateRange value; BGDataCondition
    ''' uses it too.
    ''' </summary>
    Friend Shared Sub setDateRange(ByVal iRange As Integer, ByVal DTP_BGFrom As DateTimePicker, ByVal lbTo As Label, ByVal DTP_BGTo As DateTimePicker)
        ' All controls are first shown and disabled, so leaving the All or Userdefine entry undoes
        ' what that entry changed. A value matching no case leaves both pickers visible, disabled
        ' and unchanged.
        DTP_BGFrom.Visible = True
        lbTo.Visible = True
        DTP_BGTo.Visible = True
        DTP_BGFrom.Enabled = False
        DTP_BGTo.Enabled = False

        Select Case iRange
            Case PublicFunction.DateRange.Month_1
                ' DateAdd clamps to the end of the month. For example, one month back from a 31st
                ' lands on the 30th when the earlier month has 30 days.
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
                DTP_BGTo.Value = Today
            Case PublicFunction.DateRange.Month_2
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -2, Today)
                DTP_BGTo.Value = Today
            Case PublicFunction.DateRange.halfyear
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -6, Today)
                DTP_BGTo.Value = Today
            Case PublicFunction.DateRange.year
                DTP_BGFrom.Value = DateAdd(DateInterval.Year, -1, Today)
                DTP_BGTo.Value = Today
            Case PublicFunction.DateRange.All
                DTP_BGFrom.Visible = False
                lbTo.Visible = False
                DTP_BGTo.Visible = False
            Case PublicFunction.DateRange.Userdefine
                ' The user-defined entry only enables the pickers and keeps whatever dates they
                ' already hold.
                DTP_BGFrom.Enabled = True
                DTP_BGTo.Enabled = True
        End Select

    End Sub


    Private Sub CB_TimeRange_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_TimeRange.SelectionChangeCommitted
        ' Only index 3 leaves the pickers enabled. The fixed entries overwrite the hours, while
        ' the user-defined entry keeps the previous hours as its starting point.
        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False
        Select Case CB_TimeRange.SelectedIndex
            Case 0
                DateTimePicker1.Value = New Date(2006, 10, 20, 0, 0, 0) 'cAll
                DateTimePicker2.Value = New Date(2006, 10, 20, 23, 59, 0) 'cAll
            Case 1
                DateTimePicker1.Value = New Date(2006, 10, 20, 0, 0, 0) 'AM
                DateTimePicker2.Value = New Date(2006, 10, 20, 11, 59, 0)
            Case 2
                DateTimePicker1.Value = New Date(2006, 10, 20, 12, 0, 0) 'PM
                DateTimePicker2.Value = New Date(2006, 10, 20, 23, 59, 0)
            Case 3
                DateTimePicker1.Enabled = True
                DateTimePicker2.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' The widths are sorted ascending and the last one is taken, which gives the widest label. The
    ''' group label counts only for Chart.
    ''' </summary>
    Private Function selectLabelObjectMaxX() As Integer
        Dim MaxX As Integer = 0
        Dim tmplist As New List(Of Integer)
        tmplist.Add(lb_Date.Size.Width)
        tmplist.Add(lb_Time.Size.Width)
        If DCType = DataConditionType.Chart Then
            tmplist.Add(lb_Group.Size.Width)
        End If
        tmplist.Sort()
        MaxX = tmplist(tmplist.Count - 1)

        Return MaxX
    End Function

    Protected Sub AdjustObject()
        Dim LabelX As Integer = 0

        LabelX = selectLabelObjectMaxX()
        ' The input column starts 5 pixels past the widest label, but never before x = 190. For
        ' example, widths 120 and 150 give 155, which is raised to 190, while a widest label of
        ' 200 gives 205.
        If LabelX + 5 < 190 Then
            LabelX = 190
        Else
            LabelX += 5
        End If


        If DCType = DataConditionType.Chart Then
            ' The chart layout fits three rows 30 pixels apart (y = 22, 52, 82). Otherwise two
            ' rows sit 40 pixels apart (y = 25, 65).
            lb_Date.Location = New Point(lb_Date.Location.X, 22)
            lb_Time.Location = New Point(lb_Date.Location.X, (lb_Date.Location.Y + 30))
            lb_Group.Location = New Point(lb_Time.Location.X, (lb_Time.Location.Y + 30))
        Else
            lb_Date.Location = New Point(lb_Date.Location.X, 25)
            lb_Time.Location = New Point(lb_Date.Location.X, (lb_Date.Location.Y + 40))
        End If

        CB_DataRange.Location = New Point(LabelX, lb_Date.Location.Y)
        ' Each row is chained left to right: the picker sits 12 pixels after the list, and the
        ' separator label and second picker follow with 5-pixel gaps. Each item's position comes
        ' from the previous item's location and width, so changing one width shifts everything to
        ' its right.
        DTP_BGFrom.Location = New Point((CB_DataRange.Location.X + CB_DataRange.Size.Width + 12), (CB_DataRange.Location.Y + 1))
        Label4.Location = New Point((DTP_BGFrom.Location.X + DTP_BGFrom.Size.Width + 5), (CB_DataRange.Location.Y + 2))
        DTP_BGTo.Location = New Point((Label4.Location.X + Label4.Size.Width + 5), (CB_DataRange.Location.Y + 1))

        CB_TimeRange.Location = New Point(LabelX, lb_Time.Location.Y)
        DateTimePicker1.Location = New Point((CB_TimeRange.Location.X + CB_TimeRange.Size.Width + 12), (CB_TimeRange.Location.Y + 1))
        Label3.Location = New Point((DateTimePicker1.Location.X + DateTimePicker1.Size.Width + 5), (CB_TimeRange.Location.Y + 2))
        DateTimePicker2.Location = New Point((Label3.Location.X + Label3.Size.Width + 5), (CB_TimeRange.Location.Y + 1))

        ' The group list is always placed on the group label's row, even when that row is hidden.
        BpChartGroupComboBox1.Location = New Point(LabelX, lb_Group.Location.Y)

    End Sub
End Class
