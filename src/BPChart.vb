Imports PCLinkMSChart

''' <summary>
''' The current user's blood-pressure readings (ParasType.BP, menu panel 6) or thermometer readings
''' (ParasType.IRT, panel 12) as one chart by date, time of day or weekday, chosen by the filters in
''' BpDataCondition1. BPPrintReport builds its report picture with the Shared members below.
''' </summary>
Public Class BPChart
    Private ReadOnly PType As ParasType

    ''' <summary>
    ''' Set when ApplyChart stops on a bad date range, so MouseUp puts back the plain button image
    ''' instead of the hover image, then clears it.
    ''' </summary>
    Private bIsShowMessageBox As Boolean

    ''' <param name="pType">ParasType.BP or ParasType.IRT; any other value is treated as IRT.</param>
    Friend Sub New(ByVal pType As ParasType)
        InitializeComponent()
        Me.PType = pType
    End Sub

    ''' <summary>The combo boxes are filled before the first ApplyChart, which reads them.</summary>
    Private Sub BPChart_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        BpDataCondition1.addComboBoxData()
        ApplyChart()
        TT_BPChart.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub

    ''' <summary>
    ''' Checks the date range, queries the readings and replaces the panel content with one chart
    ''' (panel1.Controls(0)). A rejected range leaves the panel empty.
    ''' </summary>
    Private Sub ApplyChart()
        bIsShowMessageBox = False
        Me.Focus()
        For Each old As Control In panel1.Controls.Cast(Of Control).ToList
            old.Dispose()
        Next
        If Not CheckDateRange(BpDataCondition1) Then
            bIsShowMessageBox = True
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim chart As ChartBase = MakeChart(BpDataCondition1, PType, Nothing)
        chart.Location = New Point(3, 3)
        panel1.Controls.Add(chart)
        chart.showChart()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' True unless a concrete date range (anything but All, the whole range) starts after it ends;
    ''' then the user is told and False is returned.
    ''' </summary>
    Friend Shared Function CheckDateRange(ByVal cond As BPDataCondition) As Boolean
        If CInt(cond.CB_DataRange.SelectedValue) = DateRange.All OrElse checkTimeRange(cond.DTP_BGFrom.Value.Date, cond.DTP_BGTo.Value.Date) Then
            Return True
        End If
        MessageBox.Show(MainForm.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
        Return False
    End Function

    ''' <summary>
    ''' Queries the current user's readings of pType (PParasType 1 BP, 2 thermometer) with the date
    ''' and time filters of cond, oldest first, hands them back through rows (an empty table when
    ''' the query fails) and returns the chart of the chosen grouping (0 date, 1 time of day,
    ''' 2 weekday), built but not placed or shown.
    ''' </summary>
    Friend Shared Function MakeChart(ByVal cond As BPDataCondition, ByVal pType As ParasType, ByRef rows As DataTable) As ChartBase
        Dim rm As Resources.ResourceManager = MainForm.rm
        Dim bAllDates As Boolean = CInt(cond.CB_DataRange.SelectedValue) = DateRange.All
        Dim d1 As Date = cond.DTP_BGFrom.Value.Date
        Dim d2 As Date = cond.DTP_BGTo.Value.Date
        Dim sWhere As String = " where UserNo = " & dr_Now_UserProfile("UserNo").ToString & " and PParasType = " & If(pType = ParasType.BP, ParasType.BP, ParasType.IRT)
        If Not bAllDates Then
            sWhere &= " and MDate >= '" & DateTime2String_Date(d1) & "' and MDate <= '" & DateTime2String_Date(d2) & "'"
        End If
        ' Index 0 of the time range is all day; the other indexes bound MTime by the time pickers.
        If cond.CB_TimeRange.SelectedIndex <> 0 Then
            sWhere &= " and MTime >= '" & DateTime2String_Time(cond.DateTimePicker1.Value) & "' and MTime <= '" & DateTime2String_Time(cond.DateTimePicker2.Value) & "'"
        End If
        sWhere &= " and PMeterSlotType != " & MeterSlotType.Lancet & " Order by MDate Asc,MTime Asc"
        rows = findData_MResult(sWhere)
        If rows Is Nothing Then rows = New DataTable
        ' With the whole range the chart spans the readings, or the last month when there are none.
        If bAllDates Then
            If rows.Rows.Count > 0 Then
                d1 = string2DateTime_Date(rows.Rows(0)("MDate").ToString)
                d2 = string2DateTime_Date(rows.Rows(rows.Rows.Count - 1)("MDate").ToString)
            Else
                d1 = Date.Now.AddMonths(-1)
                d2 = Date.Now
            End If
        End If

        Dim group As ComboBox = cond.BpChartGroupComboBox1.ComboBox1
        Dim sWeekList As New List(Of String)
        For Each i As Integer In New Integer() {2, 3, 4, 5, 6, 7, 1}
            sWeekList.Add(rm.GetString("WeekDay_" & i))
        Next
        Dim fTargetU As Single = 0.0F
        Dim fTargetL As Single = 0.0F

        If pType = ParasType.BP Then
            Dim sUnit As String = getUnitString(My.Settings.SBPUnit)
            Dim sSys As String = getProfileTypeName_BP(GetDBData.MeasureType.BP_Sys)
            Dim sDia As String = getProfileTypeName_BP(GetDBData.MeasureType.BP_Dia)
            Dim BP As New BPLinearTrend(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
            BP.ChartMode = group.SelectedIndex
            BP.Para1DataList = New Record2CarolChart().setSource2BP(rows).retList
            BP.setSlotName(sSys, sDia, getProfileTypeName_BP(GetDBData.MeasureType.BP_HR))
            BP.setAxisTitle(group.Text, 0, 0, 0, 0, rm.GetString("BP") & " (" & sUnit & " / " & rm.GetString("BPM") & ")", 0, 0, 0, 0)
            BP.setWeekList = sWeekList
            BP.setShowAverage = rm.GetString("RAVG")
            ' The chart has two bands, systolic and diastolic; the pulse target is not drawn.
            getTarget(fTargetU, fTargetL, MeterType.actBP_SYS)
            BP.setPara1TargetRange(fTargetU, fTargetL, sSys & " " & rm.GetString("TargetRange"))
            getTarget(fTargetU, fTargetL, MeterType.actBP_DIA)
            BP.setPara2TargetRange(fTargetU, fTargetL, sDia & " " & rm.GetString("TargetRange"))
            BP.ExeQuery(d1, d2)
            Return BP
        End If

        Dim sThermoUnit As String = getUnitString(My.Settings.SThermoUnit)
        Dim sName As String = rm.GetString("Thermo")
        Dim src As stTOchart = New Record2CarolChart().setSource2IRT(rows)
        ' The chart library has no temperature parameter; the value only names the axis when no
        ' title is given, and the title is set below.
        Dim MP As MPChartBase
        Select Case group.SelectedIndex
            Case 1
                Dim LByT As New LinearTrendByTime(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LByT.TimeStyle = MPTimeTrendEnum.Average
                LByT.setShowAverage = rm.GetString("RAVG")
                LByT.ExeQuery(LTParaEnum.GLU, MPUnitEnum.no_Unit, sThermoUnit, True, True)
                MP = LByT
            Case 2
                Dim LByW As New LinearTrendByWeek(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LByW.setWeekList = sWeekList
                LByW.setShowAverage = rm.GetString("RAVG")
                LByW.ExeQuery(LTParaEnum.GLU, MPUnitEnum.no_Unit, sThermoUnit, True, True)
                MP = LByW
            Case Else
                Dim LT As New LinearTrend(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LT.Para1MaxRecordCountByDate = src.i1DayMaxCount
                LT.ExeQuery(LTParaEnum.GLU, d1, d2, MPUnitEnum.no_Unit, sThermoUnit, True)
                MP = LT
        End Select
        MP.Para1DataList = src.retList
        ' Thermometer readings are stored with slot 0 (Gen), shown as one series named Thermo.
        MP.setSlotisAll(MeterSlotType.Gen)
        MP.setSlotName(New String() {sName})
        MP.setHiLoName(rm.GetString("Meter_display_low"), rm.GetString("Meter_display_Hi"))
        MP.setAxisTitle(group.Text, 0, 0, 0, 0, sName & " (" & sThermoUnit & ")", 0, 0, 0, 0)
        MP.setShowP1Para = sName
        getTarget(fTargetU, fTargetL, MeterType.actThermometer)
        MP.setPara1TargetRange(fTargetU, fTargetL, sName & " " & rm.GetString("TargetRange"))
        Return MP
    End Function

    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.Click
        BpDataCondition1.Label3.Focus()
        ApplyChart()
        PB_OK.Focus()
    End Sub

    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_OK.MouseUp
        If bIsShowMessageBox Then
            PB_OK.Image = My.Resources.Button_OK
            bIsShowMessageBox = False
        Else
            PB_OK.Image = My.Resources.Button_OK_Select
        End If
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub
End Class
