Imports CrystalDecisions.CrystalReports.Engine
Imports PCLinkMSChart

''' <summary>
''' Blood pressure and thermometer screens: lists (panels 5, 11), charts (6, 12) and reports (7, 13),
''' on readings stored for the current user.
''' </summary>
Public Class PressureAndTemperatureTests
    ''' <summary>Stores a reading of the TD3128 (MeterNo 17) for the current user; type 1 BP, 2 thermometer.</summary>
    Private Shared Sub AddReading(ByVal iType As Integer, ByVal sDate As String, ByVal sTime As String, ByVal v1 As Single, Optional ByVal v2 As Single = 0, Optional ByVal v3 As Single = 0, Optional ByVal iSlot As Integer = 0)
        ' The " where 1 = 0" filter returns no rows but keeps the result table's schema, so NewRow
        ' has every column. Each column is zeroed first, so the ones the test doesn't set still
        ' hold a value for the insert.
        Dim dr As DataRow = PublicFunction.findData_MResult(" where 1 = 0").NewRow
        For Each col As DataColumn In dr.Table.Columns
            dr(col) = 0
        Next
        dr("UserNo") = PublicFunction.dr_Now_UserProfile("UserNo") : dr("MDate") = sDate : dr("MTime") = sTime
        dr("PParasType") = iType : dr("PValue1") = v1 : dr("PValue2") = v2 : dr("PValue3") = v3
        dr("PMeterSlotType") = iSlot : dr("SMeasuredStatus") = 3 : dr("MeterNo") = 17
        dr("Note") = "" : dr("SaveDTime") = "2026/12/01 09:00:00"
        ' Insert2DB returns a success flag. Asserting it stops the test at a failed insert,
        ' instead of leaving a missing row to show up later.
        Assert.True(New GetDBData().Insert2DB(dr))
    End Sub

    ''' <summary>User-defined dates and the time range iTimeRange (0 all, 1 AM, 2 PM, 3 user-defined), as a user chooses them.</summary>
    Private Shared Sub SetFilter(ByVal cond As BPDataCondition, ByVal dFrom As Date, ByVal dTo As Date, ByVal iTimeRange As Integer)
        ' Setting SelectedValue in code doesn't raise SelectionChangeCommitted, so the private
        ' handler is called by reflection as a user's pick would call it. The date pickers are set
        ' only afterwards, once the handler has applied the user-defined range.
        cond.CB_DataRange.SelectedValue = CInt(PublicFunction.DateRange.Userdefine)
        TestSupport.CallPrivate(cond, "CB_DataRange_SelectionChangeCommitted", cond.CB_DataRange, EventArgs.Empty)
        cond.DTP_BGFrom.Value = dFrom
        cond.DTP_BGTo.Value = dTo
        cond.CB_TimeRange.SelectedIndex = iTimeRange
        ' The time range handler is invoked the same way, after the index is set.
        TestSupport.CallPrivate(cond, "CB_TimeRange_SelectionChangeCommitted", cond.CB_TimeRange, EventArgs.Empty)
    End Sub

    ''' <summary>Readings around the filter: 11/02-11/05, mornings; the others fall outside.</summary>
    Private Shared Sub AddFilterSet(ByVal iType As Integer, ByVal v() As Single)
        ' The two kept readings sit at the edges: midnight on the first day and 11:59 on the last
        ' day. Both date ends and both ends of the morning window therefore count as inside, while
        ' 12:00 already falls outside. The 09:00 reading inside the range is excluded only by its
        ' Lancet slot.
        AddReading(iType, "2026/11/01", "08:00", 999, 999, 99)
        AddReading(iType, "2026/11/02", "00:00", v(0), v(1), v(2))
        AddReading(iType, "2026/11/03", "12:00", 999, 999, 99)
        AddReading(iType, "2026/11/05", "11:59", v(3), v(4), v(5))
        AddReading(iType, "2026/11/04", "09:00", 999, 999, 99, PublicFunction.MeterSlotType.Lancet)
        AddReading(iType, "2026/11/06", "07:00", 999, 999, 99)
    End Sub

    <Fact>
    Public Sub BPChartByWeekdayDrawsTheFilteredReadingsWithBothTargetBands()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' The three values of each reading are systolic, diastolic and pulse.
        AddFilterSet(1, {128, 82, 71, 150, 95, 88})
        MainForm.OpenPanel(6)
        Dim screen As BPChart = DirectCast(f.Panel_Main.Controls(0), BPChart)
        SetFilter(screen.BpDataCondition1, #11/2/2026#, #11/5/2026#, 1)
        ' Grouping index 2 gives ChartMode 2, which is asserted below.
        screen.BpDataCondition1.BpChartGroupComboBox1.ComboBox1.SelectedIndex = 2
        TestSupport.ClickOn(screen.PB_OK)
        Dim chart As BPLinearTrend = DirectCast(screen.panel1.Controls(0), BPLinearTrend)
        Assert.Equal({"2026/11/02 00:00 128/82/71", "2026/11/05 11:59 150/95/88"},
                     chart.Para1DataList.Select(Function(p) p.mDate & " " & p.mTime & " " & p.SysValue & "/" & p.DiaValue & "/" & p.HRValue))
        Assert.Equal(2, chart.ChartMode)
        Assert.Equal("90-140", Band(chart, "m_Target1"))
        Assert.Equal("60-90", Band(chart, "m_Target2"))
        ' The chart keeps the filter's dates as its own range.
        Assert.Equal(#11/2/2026#, CDate(TestSupport.GetPrivate(chart, "m_From")))
        Assert.Equal(#11/5/2026#, CDate(TestSupport.GetPrivate(chart, "m_To")))
    End Sub

    ''' <summary>
    ''' Reads the chart's private target field, then its Lo and Hi members, and returns them as
    ''' "Lo-Hi", e.g. "90-140".
    ''' </summary>
    Private Shared Function Band(ByVal chart As ChartBase, ByVal sField As String) As String
        Dim b As Object = TestSupport.GetPrivate(chart, sField)
        Return TestSupport.GetPrivate(b, "Lo").ToString & "-" & TestSupport.GetPrivate(b, "Hi").ToString
    End Function

    <Fact>
    Public Sub ThermometerChartByTimeDrawsTheFilteredReadingsInCelsiusWithTheTarget()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' Thermometer values are stored in tenths: 372 is shown as 37.2 and 381 as 38.1.
        AddFilterSet(2, {372, 0, 0, 381, 0, 0})
        MainForm.OpenPanel(12)
        Dim screen As BPChart = DirectCast(f.Panel_Main.Controls(0), BPChart)
        SetFilter(screen.BpDataCondition1, #11/2/2026#, #11/5/2026#, 1)
        screen.BpDataCondition1.BpChartGroupComboBox1.ComboBox1.SelectedIndex = 1
        TestSupport.ClickOn(screen.PB_OK)
        Dim chart As LinearTrendByTime = DirectCast(screen.panel1.Controls(0), LinearTrendByTime)
        Assert.Equal({"2026/11/02 00:00 37.2", "2026/11/05 11:59 38.1"},
                     chart.Para1DataList.Select(Function(p) p.mDate & " " & p.mTime & " " & p.PValue.ToString(Globalization.CultureInfo.InvariantCulture)))
        Assert.Equal("35.5-37.5", Band(chart, "m_Target1"))
    End Sub

    <Fact>
    Public Sub ChartAndReportRefuseADateRangeThatEndsBeforeItStarts()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' A single reading with time range 0 (all) is enough to produce one chart in panel1.
        AddReading(1, "2026/11/02", "08:00", 128, 82, 71)
        MainForm.OpenPanel(6)
        Dim chart As BPChart = DirectCast(f.Panel_Main.Controls(0), BPChart)
        SetFilter(chart.BpDataCondition1, #11/1/2026#, #11/5/2026#, 0)
        TestSupport.ClickOn(chart.PB_OK)
        Assert.Single(chart.panel1.Controls)
        SetFilter(chart.BpDataCondition1, #11/5/2026#, #11/1/2026#, 0)
        ' A reversed range shows exactly one dialog, the refusal, and panel1 is emptied.
        Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(chart.PB_OK), AddressOf TestSupport.CloseDialog))
        ' The chart of the last good range is gone.
        Assert.Empty(chart.panel1.Controls)

        MainForm.OpenPanel(7)
        Dim report As BPPrintReport = DirectCast(f.Panel_Main.Controls(0), BPPrintReport)
        SetFilter(report.BpDataCondition1, #11/5/2026#, #11/1/2026#, 0)
        ' Only the message, no report viewer.
        Assert.IsNotType(Of ReportViewForm)(Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(report.PB_OK), AddressOf TestSupport.CloseDialog)))
    End Sub

    <Fact>
    Public Sub BPReportListsTheReadingsAndCountsThemAboveWithinAndBelowTheTargets()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' Targets: systolic 90-140, diastolic 60-90, pulse 60-100.
        AddReading(1, "2026/11/02", "08:00", 150, 95, 110)
        AddReading(1, "2026/11/03", "08:00", 120, 80, 70)
        AddReading(1, "2026/11/04", "08:00", 85, 55, 50)
        AddReading(1, "2026/11/05", "08:00", 140, 60, 100)
        MainForm.OpenPanel(7)
        Dim screen As BPPrintReport = DirectCast(f.Panel_Main.Controls(0), BPPrintReport)
        ' With DateRange.All, every stored reading counts, whatever the date pickers hold.
        screen.BpDataCondition1.CB_DataRange.SelectedValue = CInt(PublicFunction.DateRange.All)
        Dim rpt As ReportClass = ShownReport(screen)
        Assert.IsType(Of Teldalor.Report.BPReport)(rpt)
        Dim ds As DataSet = rpt.DataSource
        ' Report rows come newest first, with each value followed by its unit.
        Assert.Equal({"2026/11/05 08:00 140 mmHg 60 mmHg 100 bpm", "2026/11/04 08:00 85 mmHg 55 mmHg 50 bpm",
                      "2026/11/03 08:00 120 mmHg 80 mmHg 70 bpm", "2026/11/02 08:00 150 mmHg 95 mmHg 110 bpm"},
                     Rows(ds, "DataResultBP", 5))
        ' The chart is embedded in the report's data set as bytes.
        Assert.IsType(Of Byte())(ds.Tables("ImageBP").Rows(0)("image"))
        Dim p As IReadOnlyDictionary(Of String, Object) = rpt.ParameterValues
        ' Every parameter the report declares must have a value; a missing one leaves Except
        ' non-empty.
        Assert.Empty(rpt.DeclaredParameterNames.Except(p.Keys))
        ' Systolic 150 | 120 140 | 85; diastolic 95 | 80 60 | 55; pulse 110 | 70 100 | 50.
        Assert.Equal("4 1 2 1|150 150 140 85|85 150 120 85|123.75 150 130 85", Stats(p, "S_", "Avg"))
        Assert.Equal("4 1 2 1|95 95 80 55|55 95 60 55|72.5 95 70 55", Stats(p, "D_", "Avg"))
        ' The pulse average key is spelled with "AVG", not "Avg".
        Assert.Equal("4 1 2 1|110 110 100 50|50 110 70 50|82.5 110 85 50", Stats(p, "H_", "AVG"))
        ' The percentages are strings with two decimals: 4 of 4 is 100.00, 1 of 4 is 25.00, 2 of 4
        ' is 50.00.
        Assert.Equal({"100.00", "25.00", "50.00", "25.00"}, {p("S_P1"), p("S_P2"), p("S_P3"), p("S_P4")})
        ' The target values come back as Single, under the parameter names as the report declares
        ' them.
        Assert.Equal({140.0F, 90.0F, 90.0F, 60.0F, 100.0F, 60.0F}, {p("Sys_UTraget"), p("Sys_LTraget"), p("Dia_UTraget"), p("Dia_LTraget"), p("HR_UTraget"), p("HR_LTraget")})
    End Sub

    ''' <summary>Clicks OK on the report screen and returns the report of the one viewer it shows.</summary>
    Private Shared Function ShownReport(ByVal screen As BPPrintReport) As ReportClass
        ' AnswerDialogs returns every form shown during the click, each closed by CloseDialog.
        ' Exactly one form is expected, and it must be the report viewer.
        Dim shown As List(Of Form) = TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(screen.PB_OK), AddressOf TestSupport.CloseDialog)
        Return DirectCast(DirectCast(Assert.Single(shown), ReportViewForm).CrystalReportViewer1.ReportSource, ReportClass)
    End Function

    ''' <summary>The first n columns of each row of the table, joined by spaces.</summary>
    Private Shared Function Rows(ByVal ds As DataSet, ByVal sTable As String, ByVal n As Integer) As IEnumerable(Of String)
        ' Columns are taken in table order. Each value enters the text through its own ToString.
        Return ds.Tables(sTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Take(n)))
    End Function

    ''' <summary>N, Max, Min and average of the four bands (all, above, within, below).</summary>
    Private Shared Function Stats(ByVal p As IReadOnlyDictionary(Of String, Object), ByVal prefix As String, ByVal sAvg As String) As String
        ' The result has the form "N…|Max…|Min…|Avg…", each part holding four band values under
        ' keys such as "S_Max2". Converting to Single and formatting with InvariantCulture makes
        ' 123.75 print the same under any culture.
        Return String.Join("|", From s In {"N", "Max", "Min", sAvg}
                                Select String.Join(" ", From k In {1, 2, 3, 4} Select CSng(p(prefix & s & k)).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    <Fact>
    Public Sub ThermometerReportListsTheReadingsAndCountsThemAboveWithinAndBelowTheTarget()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' Target 35.5-37.5 °C.
        AddReading(2, "2026/11/02", "08:00", 381)
        AddReading(2, "2026/11/03", "08:00", 375)
        AddReading(2, "2026/11/04", "08:00", 366)
        AddReading(2, "2026/11/05", "08:00", 350)
        MainForm.OpenPanel(13)
        Dim screen As BPPrintReport = DirectCast(f.Panel_Main.Controls(0), BPPrintReport)
        screen.BpDataCondition1.CB_DataRange.SelectedValue = CInt(PublicFunction.DateRange.All)
        Dim rpt As ReportClass = ShownReport(screen)
        Assert.IsType(Of Teldalor.Report.ThermoReport)(rpt)
        Dim ds As DataSet = rpt.DataSource
        Assert.Equal({"2026/11/05 08:00 35", "2026/11/04 08:00 36.6", "2026/11/03 08:00 37.5", "2026/11/02 08:00 38.1"},
                     Rows(ds, "IRTDataResult", 3))
        Assert.IsType(Of Byte())(ds.Tables("Images_IRT").Rows(0)("img"))
        Dim p As IReadOnlyDictionary(Of String, Object) = rpt.ParameterValues
        Assert.Empty(rpt.DeclaredParameterNames.Except(p.Keys))
        ' Thermometer keys carry no prefix. The average over all is (38.1+37.5+36.6+35)/4 =
        ' 147.2/4 = 36.8, and within it is (37.5+36.6)/2 = 37.05.
        Assert.Equal("4 1 2 1|38.1 38.1 37.5 35|35 38.1 36.6 35|36.8 38.1 37.05 35", Stats(p, "", "AVG"))
        Assert.Equal({37.5F, 35.5F}, {p("UTraget"), p("LTraget")})
    End Sub

    <Fact>
    Public Sub BPListShowsTheFilteredReadingsInKPaAndSavesAnEditedNote()
        Dim f As MainForm = TestSupport.StartWithUser()
        ' The unit is set before the panel opens, so the list is built in kPa.
        TestSupport.Settings.SBPUnit = PublicFunction.UnitType.Kpa
        AddFilterSet(1, {128, 82, 71, 150, 95, 88})
        MainForm.OpenPanel(5)
        Dim screen As BPDataList = DirectCast(f.Panel_Main.Controls(0), BPDataList)
        ' User-defined times 00 to 11: the up-down pickers show and change only the hour.
        SetFilter(screen.BpDataCondition1, #11/2/2026#, #11/5/2026#, 3)
        For Each p As DateTimePicker In {screen.BpDataCondition1.DateTimePicker1, screen.BpDataCondition1.DateTimePicker2}
            ' Only the hour is changed, to 0 on the start picker and 11 on the end picker. Each
            ' picker's date and minute stay as they were.
            p.Value = p.Value.Date.AddHours(If(p Is screen.BpDataCondition1.DateTimePicker1, 0, 11)).AddMinutes(p.Value.Minute)
        Next
        TestSupport.ClickOn(screen.PB_OK)
        ' mmHg / 7.5, cut to one decimal (the TD3128 floors); the pulse stays.
        Assert.Equal({"2026/11/02 00:00 17 kPa 10.9 kPa 71 bpm", "2026/11/05 11:59 20 kPa 12.6 kPa 88 bpm"}, GridRows(screen.BPDataGridView1, 5))
        ' The double-click is raised by calling the private handler on row 1, the later reading in
        ' this oldest-first list.
        Assert.IsType(Of BPResultEditForm)(EditNote(Sub() TestSupport.CallPrivate(screen, "BPDataGridView1_CellDoubleClick", screen.BPDataGridView1, New DataGridViewCellEventArgs(0, 1)), "after run"))
        ' Column 6 of the grid now shows the saved note.
        Assert.Equal("2026/11/05 11:59 20 kPa 12.6 kPa 88 bpm after run", GridRows(screen.BPDataGridView1, 6)(1))
        ' The note is stored in the database on that day's reading, not only in the grid.
        Assert.Equal(1, PublicFunction.findData_MResult(" where Note = 'after run' and MDate = '2026/11/05'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ThermometerListShowsTheFilteredReadingsInFahrenheitAndSavesAnEditedNote()
        Dim f As MainForm = TestSupport.StartWithUser()
        TestSupport.Settings.SThermoUnit = PublicFunction.UnitType.F
        AddFilterSet(2, {372, 0, 0, 381, 0, 0})
        MainForm.OpenPanel(11)
        Dim screen As ThermoDataList = DirectCast(f.Panel_Main.Controls(0), ThermoDataList)
        SetFilter(screen.BpDataCondition1, #11/2/2026#, #11/5/2026#, 1)
        TestSupport.ClickOn(screen.PB_OK)
        ' 37.2 °C = 98.96 °F and 38.1 °C = 100.58 °F, cut to one decimal; newest first.
        Assert.Equal({"2026/11/05 11:59 100.5", "2026/11/02 00:00 98.9"}, GridRows(screen.ThermoDataGridView1, 3))
        ' Row 0 is the newest reading here.
        Assert.IsType(Of ThermoResultEditForm)(EditNote(Sub() TestSupport.CallPrivate(screen, "ThermoDataGridView1_CellDoubleClick", screen.ThermoDataGridView1, New DataGridViewCellEventArgs(0, 0)), "fever, shivers"))
        Assert.Equal("2026/11/05 11:59 100.5 fever, shivers", GridRows(screen.ThermoDataGridView1, 4)(0))
        Assert.Equal(1, PublicFunction.findData_MResult(" where Note = 'fever, shivers' and MDate = '2026/11/05'").Rows.Count)

        ' A .txt export keeps a note with a comma in one column.
        Dim sFile As String = IO.Path.GetTempFileName() & ".txt"
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(screen.PB_Export),
            Sub(dlg)
                ' The export dialog's path box is filled and its Next button clicked from inside
                ' the handler, while the dialog is open.
                DirectCast(dlg, Export).tb_Path.Text = sFile
                TestSupport.ClickOn(DirectCast(dlg, Export).PB_Next)
            End Sub)
        ' Index 1 skips the file's first line. The note with a comma is quoted, so it stays one
        ' field.
        Assert.Equal("u1,Name of u1,2026/11/05,11:59,100.5,""fever, shivers""", IO.File.ReadAllLines(sFile)(1))
        IO.File.Delete(sFile)
    End Sub

    ''' <summary>The first n cells of each grid row, joined by spaces.</summary>
    Private Shared Function GridRows(ByVal grid As DataGridView, ByVal n As Integer) As String()
        ' Each cell's Value enters the text through its ToString; a grid with no rows gives an
        ' empty array.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Take(n).Select(Function(c) c.Value))).ToArray
    End Function

    ''' <summary>
    ''' Opens the edit window by openEdit, types the note, saves, and closes the saved message.
    ''' Returns the edit window.
    ''' </summary>
    Private Shared Function EditNote(ByVal openEdit As Action, ByVal sNote As String) As Form
        ' The handler sees every form shown. A form with TB_Note (the edit window) gets the note
        ' and a Save click. Any other form, such as the saved message, is just closed.
        Dim shown As List(Of Form) = TestSupport.AnswerDialogs(openEdit,
            Sub(dlg)
                Dim box() As Control = dlg.Controls.Find("TB_Note", True)
                If box.Length = 0 Then
                    TestSupport.CloseDialog(dlg)
                    Return
                End If
                box(0).Text = sNote
                TestSupport.ClickOn(dlg.Controls.Find("PB_Save", True)(0))
            End Sub)
        ' Exactly two forms are expected, with the edit window shown first.
        Assert.Equal(2, shown.Count)
        Return shown(0)
    End Function

    ''' <summary>
    ''' Under Mono's font scaling the chart is taller than its panel, which must scroll to show it all.
    ''' </summary>
    <Fact>
    Public Sub TheWholeChartCanBeScrolledIntoView()
        Dim f As MainForm = TestSupport.StartWithUser()
        AddReading(1, "2026/11/02", "08:00", 128, 82, 71)
        MainForm.OpenPanel(6)
        Dim chart As BPChart = DirectCast(f.Panel_Main.Controls(0), BPChart)
        ' DisplayRectangle covers the scrollable area, so the chart's bottom must lie within it
        ' for the whole chart to be reachable.
        Assert.InRange(chart.panel1.Controls(0).Bottom, 0, chart.panel1.DisplayRectangle.Height)
    End Sub
End Class
