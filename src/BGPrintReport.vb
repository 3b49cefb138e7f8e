' Builds a printable measurement report for the current user. It reads the filter selections on
' BgDataCondition1, queries the matching records and draws a trend chart image, then passes the
' image and a formatted table of those records to a Crystal Reports document shown in a modal
' viewer. PB_OK_Click drives the flow and calls getChart twice. The first call sorts oldest first
' and produces the chart image. The second sorts newest first and supplies the rows for the table
' and the summary statistics. The only state kept between events is a flag that tells the button's
' mouse handlers which image to show after a click.
Imports System.Data.SQLite
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports PCLinkMSChart
''' <summary>
''' No query results are kept between clicks; each click rebuilds the filter, the data set and the
''' report object from the current control values.
''' </summary>
Public Class BGPrintReport
    ''' <summary>
    ''' Set by PB_OK_Click and cleared by PB_OK_MouseUp. While it is set, MouseUp restores the plain
    ''' button image instead of the hover image, so a click that opened a message box or the report
    ''' viewer ends with the plain image.
    ''' </summary>
    Dim bIsShowMessageBox As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the filter combo boxes first, so the SelectedValue conversions in getChart and
    ''' PB_OK_Click read from populated lists.
    ''' </summary>
    Private Sub BGPrintReport_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        BgDataCondition1.addComboBoxData()
        setToolTip()
    End Sub
    Private Sub setToolTip()
        ' The tooltip text is looked up by key in MainForm.Default.rm, like every other caption in
        ' this class.
        TT_BGPrintReport.SetToolTip(PB_OK, MainForm.Default.rm.GetString("Button_Query"))
    End Sub
    ''' <summary>
    ''' Queries the current user's records with the filter selections, stores them in findData and
    ''' draws them as a chart whose image bytes are returned. old2new sets the sort: True sorts by
    ''' MDate and MTime ascending, False descending. Any exception is shown in a message box and the
    ''' result is Nothing. findData then holds whatever was assigned before the failure.
    ''' </summary>
    Public Function getChart(ByRef findData As DataTable, ByVal old2new As Boolean) As Byte()
        Dim Record2CarolChartMP As Record2CarolChart = New Record2CarolChart
        Dim chartImage As Byte() = Nothing
        Try
            Dim FromTime As Date
            Dim ToTime As Date

            Dim slotNum As Integer
            Dim findString As String

            ' Only the date parts of the pickers are used; when the range is All, these two are
            ' replaced further down.
            FromTime = BgDataCondition1.DTP_BGFrom.Value.Date
            ToTime = BgDataCondition1.DTP_BGTo.Value.Date
            ' slotNum goes to every chart's setSlotisAll; the slot filter below reads the same
            ' selection again.
            slotNum = CInt(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)

            ' The WHERE clause is built as text: the user number is concatenated directly, and
            ' rows qualify when PParasType is 3 or ParasType.MP. Every later condition is appended
            ' with a leading " and ", so this clause must stay first.
            findString = " where UserNo = " & (dr_Now_UserProfile("UserNo").ToString()) & " and (PParasType = 3 or PParasType = " & ParasType.MP & ")"
            ' A cb_MP_Type value of 99 skips the subtype filter. Any other value is mapped through
            ' DB_MP_Convert2_DLL before the comparison, e.g. selection 2 appends " and
            ' PParasSubType = " followed by DB_MP_Convert2_DLL(2).
            If (CShort(BgDataCondition1.cb_MP_Type.SelectedValue) <> 99) Then
                findString = findString & " and PParasSubType = " & DB_MP_Convert2_DLL(CShort(BgDataCondition1.cb_MP_Type.SelectedValue))
            End If

            ' Both bounds are inclusive and are compared as the strings DateTime2String_Date
            ' produces, so the column and the helper need a shared format that sorts in calendar
            ' order.
            If (CShort(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All) Then
                findString = findString + " and MDate >= '" + DateTime2String_Date(FromTime) + "' and MDate <= '" + DateTime2String_Date(ToTime) + "'"
            End If

            ' MeterSlotType.All keeps every slot; any other value restricts the query to that one
            ' slot.
            If CInt(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue) <> MeterSlotType.All Then
                findString = findString & " and PMeterSlotType = " & CInt(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)
            End If

            ' QC records are excluded in every query, whatever slot was chosen, so they never
            ' reach the chart, the table or the statistics.
            findString = findString & " and PMeterSlotType != " & MeterSlotType.QC

            ' ORDER BY has to follow all WHERE conditions, so it is appended last.
            If old2new = True Then
                findString = findString + " Order by MDate Asc,MTime Asc"
            Else
                findString = findString + " Order by MDate Desc,MTime Desc"
            End If

            ' The rows are written to the ByRef parameter at once, so the caller receives them
            ' even if drawing the chart later throws.
            findData = findData_MResult(findString)

            ' With no date filter, the chart span comes from the data. In ascending order row 0 is
            ' the earliest and the last row the latest; in descending order it is the reverse.
            ' E.g. rows dated D1, D2, D3 give FromTime = D1 and ToTime = D3 with either sort.
            If (CShort(BgDataCondition1.CB_Date_Range.SelectedValue) = DateRange.All) Then
                If findData.Rows.Count > 0 Then
                    If old2new = True Then
                        FromTime = string2DateTime_Date(findData.Rows(0)("Mdate").ToString)
                        ToTime = string2DateTime_Date(findData.Rows(findData.Rows.Count - 1)("Mdate").ToString)
                    Else
                        FromTime = string2DateTime_Date(findData.Rows(findData.Rows.Count - 1)("Mdate").ToString)
                        ToTime = string2DateTime_Date(findData.Rows(0)("Mdate").ToString)
                    End If
                Else
                    ' With no rows at all, the span falls back to the month ending now. These
                    ' values keep the current time of day, unlike the .Date values read from the
                    ' pickers.
                    FromTime = Date.Now.AddMonths(-1)
                    ToTime = Date.Now
                End If

            End If

            Dim LTS As stTOchart
            ' LTS carries the converted list (retList) and i1DayMaxCount; only the date-trend
            ' chart uses i1DayMaxCount.
            LTS = Record2CarolChartMP.setSource2MP(findData)

            ' The unit label, parameter name and target bounds all key off the same cb_MP_Type
            ' value and are shared by all three chart styles as axis title and target range.
            Dim unit As String = getUserSetting_Unit_Name(CShort(BgDataCondition1.cb_MP_Type.SelectedValue))
            Dim ParasName As String = getParasTypeNameByDBType(ParasType.MP, CShort(BgDataCondition1.cb_MP_Type.SelectedValue))
            Dim uppTarget As Single = 0.0
            Dim lowTarget As Single = 0.0
            PublicFunction.getTarget(uppTarget, lowTarget, CShort(BgDataCondition1.cb_MP_Type.SelectedValue))

            ' Index 0 draws a trend over dates, 1 by time of day and 2 by weekday. Any other
            ' index leaves chartImage as Nothing.
            Select Case BgDataCondition1.ChartGroupComboBox1.ComboBox1.SelectedIndex
                ' The date trend is the only chart that receives FromTime and ToTime, so the span
                ' computed for the All range matters only here.
                Case 0
                    Dim LT As LinearTrend = New LinearTrend(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                    LT.Location = New Point(3, 3)
                    ' retList is the same list in all three branches; the branches differ in how
                    ' it is grouped and labeled.
                    LT.Para1DataList = LTS.retList
                    LT.setSlotisAll(slotNum)
                    LT.Para1MaxRecordCountByDate = LTS.i1DayMaxCount
                    LT.setSlotName(MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC"))
                    LT.setHiLoName(MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi"))
                    LT.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, ParasName & " (" + unit + ")", 0, 0, 0, 0)
                    LT.setShowP1Para = ParasName
                    LT.setPara1TargetRange(uppTarget, lowTarget, ParasName + " " + MainForm.Default.rm.GetString("TargetRange"))
                    ' G, CHO and UA follow My.Settings.GlucoseUnit, CHOLUnit and UAUnit: 1 selects
                    ' mgdL, otherwise mmolL, or umolL for UA. K and ALP always use mmolL, HCT uses
                    ' no_Unit and BA uses BA_Unit. A value outside 0 to 6 runs no ExeQuery before
                    ' showChart.
                    Select Case CShort(BgDataCondition1.cb_MP_Type.SelectedValue)
                        Case 0 'G
                            If (My.Settings.GlucoseUnit = 1) Then
                                LT.ExeQuery(LTParaEnum.G, FromTime, ToTime, MPUnitEnum.mgdL, unit, True)
                            Else
                                LT.ExeQuery(LTParaEnum.G, FromTime, ToTime, MPUnitEnum.mmolL, unit, True)
                            End If
                        Case 1 'K
                            LT.ExeQuery(LTParaEnum.K, FromTime, ToTime, MPUnitEnum.mmolL, unit, True)
                        Case 2 'CHOL
                            If (My.Settings.CHOLUnit = 1) Then
                                LT.ExeQuery(LTParaEnum.CHO, FromTime, ToTime, MPUnitEnum.mgdL, unit, True)
                            Else
                                LT.ExeQuery(LTParaEnum.CHO, FromTime, ToTime, MPUnitEnum.mmolL, unit, True)
                            End If
                        Case 3  'UA
                            If (My.Settings.UAUnit = 1) Then
                                LT.ExeQuery(LTParaEnum.UA, FromTime, ToTime, MPUnitEnum.mgdL, unit, True)
                            Else
                                LT.ExeQuery(LTParaEnum.UA, FromTime, ToTime, MPUnitEnum.umolL, unit, True)
                            End If

                        Case 4 'ALP
                            LT.ExeQuery(LTParaEnum.ALP, FromTime, ToTime, MPUnitEnum.mmolL, unit, True)
                        Case 5 'HCT
                            LT.ExeQuery(LTParaEnum.HCT, FromTime, ToTime, MPUnitEnum.no_Unit, unit, True)
                        Case 6
                            LT.ExeQuery(LTParaEnum.BA, FromTime, ToTime, MPUnitEnum.BA_Unit, unit, True)
                    End Select
                    ' The image is taken only after showChart; all three branches keep this order.
                    LT.showChart()
                    chartImage = LT.getImage
                ' Time-of-day chart: its ExeQuery takes no date bounds, so it plots whatever
                ' retList holds. TimeStyle is fixed to MPTimeTrendEnum.A_T, and the average series
                ' is labeled with the RAVG string.
                Case 1
                    Dim LTbyTime As LinearTrendByTime = New LinearTrendByTime(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                    LTbyTime.Location = New Point(3, 3)
                    LTbyTime.Para1DataList = LTS.retList
                    LTbyTime.setSlotisAll(slotNum)
                    LTbyTime.setSlotName(MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC"))
                    LTbyTime.setHiLoName(MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi"))
                    LTbyTime.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, ParasName & " (" + unit + ")", 0, 0, 0, 0)
                    LTbyTime.setShowP1Para = ParasName
                    LTbyTime.TimeStyle = MPTimeTrendEnum.A_T
                    LTbyTime.setShowAverage = MainForm.Default.rm.GetString("RAVG")
                    LTbyTime.setPara1TargetRange(uppTarget, lowTarget, ParasName + " " + MainForm.Default.rm.GetString("TargetRange"))
                    ' The unit choice matches the date-trend branch; this class's ExeQuery takes
                    ' an extra True argument instead of the dates.
                    Select Case CShort(BgDataCondition1.cb_MP_Type.SelectedValue)
                        Case 0 'G
                            If (My.Settings.GlucoseUnit = 1) Then
                                LTbyTime.ExeQuery(LTParaEnum.G, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyTime.ExeQuery(LTParaEnum.G, MPUnitEnum.mmolL, unit, True, True)
                            End If
                        Case 1 'K
                            LTbyTime.ExeQuery(LTParaEnum.K, MPUnitEnum.mmolL, unit, True, True)
                        Case 2 'CHOL
                            If (My.Settings.CHOLUnit = 1) Then
                                LTbyTime.ExeQuery(LTParaEnum.CHO, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyTime.ExeQuery(LTParaEnum.CHO, MPUnitEnum.mmolL, unit, True, True)
                            End If
                        Case 3  'UA
                            If (My.Settings.UAUnit = 1) Then
                                LTbyTime.ExeQuery(LTParaEnum.UA, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyTime.ExeQuery(LTParaEnum.UA, MPUnitEnum.umolL, unit, True, True)
                            End If
                        Case 4 'ALP
                            LTbyTime.ExeQuery(LTParaEnum.ALP, MPUnitEnum.mmolL, unit, True, True)
                        Case 5 'HCT
                            LTbyTime.ExeQuery(LTParaEnum.HCT, MPUnitEnum.no_Unit, unit, True, True)
                        Case 6 'BA
                            LTbyTime.ExeQuery(LTParaEnum.BA, MPUnitEnum.BA_Unit, unit, True, True)
                    End Select

                    LTbyTime.showChart()
                    chartImage = LTbyTime.getImage
                ' Weekday chart: it gets the same data, names and targets as the time-of-day
                ' chart, plus an ordered list of weekday captions.
                Case 2
                    ' The list runs WeekDay_2 through WeekDay_7 and then WeekDay_1. LTbyWeek
                    ' receives it as given, so reordering these lines reorders its captions.
                    Dim weekday As List(Of String) = New List(Of String)
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_2"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_3"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_4"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_5"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_6"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_7"))
                    weekday.Add(MainForm.Default.rm.GetString("WeekDay_1"))
                    Dim LTbyWeek As LinearTrendByWeek = New LinearTrendByWeek(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                    LTbyWeek.setWeekList = weekday
                    LTbyWeek.Location = New Point(3, 3)
                    LTbyWeek.Para1DataList = LTS.retList
                    LTbyWeek.setSlotisAll(slotNum)
                    LTbyWeek.setSlotName(MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC"))
                    LTbyWeek.setHiLoName(MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi"))
                    LTbyWeek.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, ParasName & " (" + unit + ")", 0, 0, 0, 0)
                    LTbyWeek.setShowP1Para = ParasName
                    LTbyWeek.setShowAverage = MainForm.Default.rm.GetString("RAVG")
                    LTbyWeek.setPara1TargetRange(uppTarget, lowTarget, ParasName + " " + MainForm.Default.rm.GetString("TargetRange"))
                    ' The unit choice is the same in all three branches; a change to one branch's
                    ' units has to be repeated in the other two.
                    Select Case CShort(BgDataCondition1.cb_MP_Type.SelectedValue)
                        Case 0 'G
                            If (My.Settings.GlucoseUnit = 1) Then
                                LTbyWeek.ExeQuery(LTParaEnum.G, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyWeek.ExeQuery(LTParaEnum.G, MPUnitEnum.mmolL, unit, True, True)
                            End If
                        Case 1 'K
                            LTbyWeek.ExeQuery(LTParaEnum.K, MPUnitEnum.mmolL, unit, True, True)
                        Case 2 'CHOL
                            If (My.Settings.CHOLUnit = 1) Then
                                LTbyWeek.ExeQuery(LTParaEnum.CHO, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyWeek.ExeQuery(LTParaEnum.CHO, MPUnitEnum.mmolL, unit, True, True)
                            End If
                        Case 3  'UA
                            If (My.Settings.UAUnit = 1) Then
                                LTbyWeek.ExeQuery(LTParaEnum.UA, MPUnitEnum.mgdL, unit, True, True)
                            Else
                                LTbyWeek.ExeQuery(LTParaEnum.UA, MPUnitEnum.umolL, unit, True, True)
                            End If
                        Case 4 'ALP
                            LTbyWeek.ExeQuery(LTParaEnum.ALP, MPUnitEnum.mmolL, unit, True, True)
                        Case 5 'HCT
                            LTbyWeek.ExeQuery(LTParaEnum.HCT, MPUnitEnum.no_Unit, unit, True, True)
                        Case 6 'BA
                            LTbyWeek.ExeQuery(LTParaEnum.BA, MPUnitEnum.BA_Unit, unit, True, True)
                    End Select

                    LTbyWeek.showChart()
                    chartImage = LTbyWeek.getImage
            End Select
            Return chartImage
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Runs the whole report. It validates the date span, builds a two-table DataSet (the chart
    ''' image and the formatted records), computes summary values, fills the report parameters and
    ''' shows the report modally.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Set before any early exit, so the MouseUp after this click restores the plain image even
        ' when the range message box returns early.
        bIsShowMessageBox = True
        Me.Focus()
        ' A fixed range is checked by checkTimeRange before anything is queried; the All range
        ' skips the check because the pickers are not used then.
        If (CShort(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All) Then
            If checkTimeRange(BgDataCondition1.DTP_BGFrom.Value.Date, BgDataCondition1.DTP_BGTo.Value.Date) = False Then
                MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
                Return
            End If
        End If
        Dim findData As DataTable = Nothing
        BgDataCondition1.Label3.Focus()
        ' The wait cursor covers both queries and both chart drawings; it is reset just before the
        ' viewer opens.
        Me.Cursor = Cursors.WaitCursor
        Dim ds As DataSet = New DataSet
        ' Table 0, "Images", holds one row with one byte-array column carrying the ascending-order
        ' chart image.
        ds.Tables.Add("Images")
        ds.Tables(0).Columns.Add("img", Type.GetType("System.Byte[]"))
        Dim row_Chart As DataRow = ds.Tables(0).NewRow
        ' The first call draws the chart from rows sorted oldest first.
        row_Chart.Item(0) = getChart(findData, True)
        ds.Tables(0).Rows.Add(row_Chart)
        ' findData is cleared and refilled by a second, descending query. Its chart image is
        ' discarded; only the rows are kept for the table and the statistics below.
        findData = Nothing
        getChart(findData, False)
        ' Table 1, "MPDataResult", holds every field as text. Its columns are filled by index 0 to
        ' 6 below, so the order here must match those assignments.
        ds.Tables.Add("MPDataResult")
        ds.Tables(1).Columns.Add("MR_Date", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Time", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_ParaType", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_ParaValue", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_SecondValue", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Slot", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Note", Type.GetType("System.String"))
        ' The selected type's display text is used for the report title and the target caption.
        Dim Rtitle As String = BgDataCondition1.cb_MP_Type.Text
        ' findData is Nothing only if the second getChart failed before its query returned; the
        ' table is then left empty.
        If findData IsNot Nothing Then
            For Each row As DataRow In findData.Rows
                ' Repeats the QC exclusion from the query, so a QC row would be skipped here even
                ' without that filter.
                If Convert.ToInt16(row("PMeterSlotType")) <> MeterSlotType.QC Then
                    Dim strDate As String = String.Empty
                    Dim strTime As String = String.Empty
                    Dim strParaType As String = String.Empty
                    Dim strMsValue As String = String.Empty
                    Dim strSValue As String = String.Empty
                    Dim strSlot As String = String.Empty
                    Dim strNote As String = String.Empty
                    ' Date and time are stored as raw strings and reformatted with the main form's
                    ' date and time formats.
                    strDate = PublicFunction.DateFormat(row.Item("MDate").ToString, MainForm.sDateFormat)
                    strTime = TimeFormat(row.Item("MTime").ToString, MainForm.sTimeFormat)
                    strParaType = getParasTypeName(Convert.ToInt16(row.Item("PParasType")), Convert.ToInt16(row.Item("PParasSubType")))
                    ' Normal readings are formatted by MP_Value from meter number, subtype and raw
                    ' value. Lo and Hi show the meter-display strings instead of a number, and any
                    ' other status leaves the cell empty.
                    If Convert.ToInt16(row.Item("PMeasuredStatus")) = MeasuredStatus.Normal Then
                        strMsValue = MP_Value(row.Item("MeterNo").ToString, row.Item("PParasSubType").ToString, row("PValue1"), Convert.ToInt16(row.Item("PParasType").ToString))
                    ElseIf Convert.ToInt16(row.Item("PMeasuredStatus")) = MeasuredStatus.Lo Then
                        strMsValue = MainForm.Default.rm.GetString("Meter_display_low")
                    ElseIf Convert.ToInt16(row.Item("PMeasuredStatus")) = MeasuredStatus.Hi Then
                        strMsValue = MainForm.Default.rm.GetString("Meter_display_Hi")
                    End If
                    ' The second value follows the same three-way rule using SMeasuredStatus,
                    ' SMPType and SValue1, but it passes the primary PParasType.
                    If Convert.ToInt16(row.Item("SMeasuredStatus")) = MeasuredStatus.Normal Then
                        strSValue = MP_Value(row.Item("MeterNo").ToString, row.Item("SMPType").ToString, row("SValue1"), Convert.ToInt16(row.Item("PParasType").ToString))
                    ElseIf Convert.ToInt16(row.Item("SMeasuredStatus")) = MeasuredStatus.Lo Then
                        strSValue = MainForm.Default.rm.GetString("Meter_display_low")
                    ElseIf Convert.ToInt16(row.Item("SMeasuredStatus")) = MeasuredStatus.Hi Then
                        strSValue = MainForm.Default.rm.GetString("Meter_display_Hi")
                    End If

                    strSlot = MeterSlotType2Lang(Convert.ToInt16(row.Item("PMeterSlotType")))
                    ' A DBNull note becomes an empty string through ToString.
                    strNote = row.Item("Note").ToString
                    Dim r As DataRow = ds.Tables(1).NewRow
                    r.Item(0) = strDate
                    r.Item(1) = strTime
                    r.Item(2) = strParaType
                    r.Item(3) = strMsValue
                    r.Item(4) = strSValue
                    r.Item(5) = strSlot
                    r.Item(6) = strNote
                    ds.Tables(1).Rows.Add(r)
                End If
            Next
        End If

        ' The report takes the two-table DataSet as its source; the parameters that follow supply
        ' user details, targets, statistics and every caption.
        Dim rpt As Teldalor.Report.BGReport = New Teldalor.Report.BGReport

        rpt.SetDataSource(ds)
        ' The title is the selected type text followed by the Report caption.
        rpt.SetParameterValue("ReportTitle", Rtitle + " " + MainForm.Default.rm.GetString("Report"))
        rpt.SetParameterValue("UserID", (dr_Now_UserProfile("UserID").ToString))
        ' UserName and Technician, and their captions further down, are set only when showName and
        ' showTechnician are on.
        If showName Then
            rpt.SetParameterValue("UserName", (dr_Now_UserProfile("UserName").ToString))
        End If
        If showTechnician Then
            rpt.SetParameterValue("Technician", (dr_Now_UserProfile("TechnicianName").ToString))
        End If
        rpt.SetParameterValue("Pet_Note", (dr_Now_UserProfile("Note").ToString))
        ' Gender "0" maps to Sex_M; any other value, including an empty one, maps to Sex_F.
        If (dr_Now_UserProfile("Gender").ToString = "0") Then
            rpt.SetParameterValue("Sex", MainForm.Default.rm.GetString("Sex_M"))
        Else
            rpt.SetParameterValue("Sex", MainForm.Default.rm.GetString("Sex_F"))
        End If

        ' The target bounds are converted to Double for MPreportValue, while the UTraget and
        ' LTraget parameters receive the values exactly as returned.
        Dim uTarget As Double = Convert.ToDouble(getUserProfile_TargetRange(CShort(BgDataCondition1.cb_MP_Type.SelectedValue), True))

        Dim lTarget As Double = Convert.ToDouble(getUserProfile_TargetRange(CShort(BgDataCondition1.cb_MP_Type.SelectedValue), False))
        rpt.SetParameterValue("UTraget", (getUserProfile_TargetRange(CShort(BgDataCondition1.cb_MP_Type.SelectedValue), True)))
        rpt.SetParameterValue("LTraget", (getUserProfile_TargetRange(CShort(BgDataCondition1.cb_MP_Type.SelectedValue), False)))
        rpt.SetParameterValue("BG_Unit", (getUserSetting_Unit_Name(CShort(BgDataCondition1.cb_MP_Type.SelectedValue))))
        Dim N1 As String  '數
        Dim Max1 As String  '最高
        Dim Min1 As String  '最低
        Dim AVG1 As String  '平均
        Dim SD1 As String  '標準
        Dim N2 As String  '數
        Dim Max2 As String  '最高
        Dim Min2 As String  '最低
        Dim AVG2 As String  '平均
        Dim SD2 As String  '標準
        Dim N3 As String  '數
        Dim Max3 As String  '最高
        Dim Min3 As String  '最低
        Dim AVG3 As String  '平均
        Dim SD3 As String  '標準
        Dim N4 As String  '數
        Dim Max4 As String  '最高
        Dim Min4 As String  '最低
        Dim AVG4 As String  '平均
        Dim SD4 As String  '標準
        Dim iAllCount As Integer
        Dim iBandCount As Integer = 0

        ' MPreportValue reads the descending rows in findData with the two bounds. It fills four
        ' groups of count, average, max, min and SD as strings, and every report statistic below
        ' comes from them.
        PublicFunction.MPreportValue(findData, uTarget, lTarget, N1, AVG1, Max1, Min1, SD1, N2, AVG2, Max2, Min2, SD2, N3, AVG3, Max3, Min3, SD3, N4, AVG4, Max4, Min4, SD4)

        ' N1 must be an integer string for Convert.ToInt32: "20" works, "20.0" throws.
        iAllCount = Convert.ToInt32(N1)
        iBandCount = Convert.ToInt32(N1)
        ' Each statistic is parsed with the invariant culture, so the strings must use "." as the
        ' decimal separator whatever the machine's locale; "5,5" would not be read as 5.5.
        rpt.SetParameterValue("N1", Single.Parse(N1, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("AVG1", Single.Parse(AVG1, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Max1", Single.Parse(Max1, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Min1", Single.Parse(Min1, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("SD1", Single.Parse(SD1, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        ' iAllCount stays at N1 for all four percentages and only the second argument
        ' changes. P1 pairs N1 with itself, and P2 to P4 pair N1 with N2, N3 and N4. With N1 =
        ' 20 and N3 = 5, P3 comes from PercentValue(20, 5).
        rpt.SetParameterValue("P1", Teldalor.PublicFunction.PercentValue(iAllCount, iBandCount))
        iBandCount = Convert.ToInt32(N2)
        rpt.SetParameterValue("N2", Single.Parse(N2, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("AVG2", Single.Parse(AVG2, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Max2", Single.Parse(Max2, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Min2", Single.Parse(Min2, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("SD2", Single.Parse(SD2, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("P2", Teldalor.PublicFunction.PercentValue(iAllCount, iBandCount))
        iBandCount = Convert.ToInt32(N3)
        rpt.SetParameterValue("N3", Single.Parse(N3, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("AVG3", Single.Parse(AVG3, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Max3", Single.Parse(Max3, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Min3", Single.Parse(Min3, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("SD3", Single.Parse(SD3, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("P3", Teldalor.PublicFunction.PercentValue(iAllCount, iBandCount))
        iBandCount = Convert.ToInt32(N4)
        rpt.SetParameterValue("N4", Single.Parse(N4, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("AVG4", Single.Parse(AVG4, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Max4", Single.Parse(Max4, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("Min4", Single.Parse(Min4, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("SD4", Single.Parse(SD4, Globalization.CultureInfo.InvariantCulture.NumberFormat))
        rpt.SetParameterValue("P4", Teldalor.PublicFunction.PercentValue(iAllCount, iBandCount))

        ' Parameters named with a leading T receive captions looked up by resource key rather than
        ' data.
        rpt.SetParameterValue("TID", (MainForm.Default.rm.GetString("UserProfile_UserID")))
        If showName Then
            rpt.SetParameterValue("TName", (MainForm.Default.rm.GetString("UserName")))
        End If
        If showTechnician Then
            rpt.SetParameterValue("TTechnician", (MainForm.Default.rm.GetString("Technician")))
        End If
        rpt.SetParameterValue("TSex", (MainForm.Default.rm.GetString("UserProfile_Sex")))
        ' The target caption joins the selected type's text with the target label, as the report
        ' title does.
        rpt.SetParameterValue("TTarget", (Rtitle & " " + MainForm.Default.rm.GetString("UserProfile_BG_Target")))
        rpt.SetParameterValue("TRange", (MainForm.Default.rm.GetString("RRange")))
        rpt.SetParameterValue("TNumber", (MainForm.Default.rm.GetString("RNumber")))
        rpt.SetParameterValue("TPercent", (MainForm.Default.rm.GetString("RPercent")))
        rpt.SetParameterValue("TMax", (MainForm.Default.rm.GetString("RMax")))
        rpt.SetParameterValue("TMin", (MainForm.Default.rm.GetString("RMin")))
        rpt.SetParameterValue("TAverage", (MainForm.Default.rm.GetString("RAVG")))
        rpt.SetParameterValue("TSD", (MainForm.Default.rm.GetString("RSD")))
        rpt.SetParameterValue("TAll", (MainForm.Default.rm.GetString("RAll")))
        rpt.SetParameterValue("TAboveTarget", (MainForm.Default.rm.GetString("RAbove")))
        rpt.SetParameterValue("TWithinTarget", (MainForm.Default.rm.GetString("RWithin")))
        rpt.SetParameterValue("TBelowTarget", (MainForm.Default.rm.GetString("RBelow")))

        rpt.SetParameterValue("TDate", (MainForm.Default.rm.GetString("Date")))
        rpt.SetParameterValue("TTime", (MainForm.Default.rm.GetString("Time")))

        rpt.SetParameterValue("TParameterType", (MainForm.Default.rm.GetString("Parameter_Type")))
        rpt.SetParameterValue("TValue1", (MainForm.Default.rm.GetString("DownLoad_DataGridView_Value")))
        rpt.SetParameterValue("TValue2", (MainForm.Default.rm.GetString("MPShow_HCT")))

        ' One caption joins the three slot names with "/", the same names given to the charts
        ' through setSlotName.
        rpt.SetParameterValue("TGENACPC", (MainForm.Default.rm.GetString("Gen") + "/" + MainForm.Default.rm.GetString("AC") + "/" + MainForm.Default.rm.GetString("PC")))
        rpt.SetParameterValue("TNote", (MainForm.Default.rm.GetString("Note")))
        ' The print date and time use the same helpers and formats as each table row.
        rpt.SetParameterValue("NowDate", PublicFunction.DateFormat(DateTime2String_Date(Date.Now), MainForm.sDateFormat))
        rpt.SetParameterValue("NowTime", TimeFormat(DateTime2String_Time(Date.Now), MainForm.sTimeFormat))


        ' The viewer runs modally; it is disposed as soon as it closes, and focus returns to the
        ' query button.
        Me.Cursor = Cursors.Default
        Dim RV As ReportViewForm = New ReportViewForm(rpt)
        RV.ShowDialog()
        RV.Dispose()
        PB_OK.Focus()
    End Sub

    Private Sub PB_OK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hover shows the select image.
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The pressed state shows the enter image.
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' After a click the flag is still set, so the plain image is restored and the flag
        ' cleared; otherwise the release returns to the hover image.
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_OK.Image = My.Resources.Button_OK
        Else
            PB_OK.Image = My.Resources.Button_OK_Select
        End If
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Leaving the button always restores the plain image.
        PB_OK.Image = My.Resources.Button_OK
    End Sub

End Class
