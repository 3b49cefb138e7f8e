Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The glucose list, chart and report screens (menu panels 2, 3 and 4) on readings stored for the
''' current user, with the filters set and the buttons clicked as a user does.
''' </summary>
Public Class GlucoseScreenTests
    ''' <summary>Stores a glucose reading of the current user (or of sUserNo) taken daysAgo days ago.</summary>
    Private Shared Sub AddReading(ByVal daysAgo As Integer, ByVal sTime As String, ByVal mgdL As Double, Optional ByVal slot As Integer = 0,
                                  Optional ByVal status As Integer = 0, Optional ByVal subType As Integer = 0, Optional ByVal sUserNo As String = Nothing)
        ' The " where 1 = 0" query returns no rows but does return the table's columns, so NewRow
        ' gets the full MResult layout.
        Dim dr As DataRow = PublicFunction.findData_MResult(" where 1 = 0").NewRow
        ' Each column starts at 0 so the fields not set below are stored as 0 rather than DBNull.
        For Each col As DataColumn In dr.Table.Columns
            dr(col) = 0
        Next
        ' When sUserNo is Nothing, If falls back to the user currently selected in the main
        ' window.
        dr("UserNo") = If(sUserNo, PublicFunction.dr_Now_UserProfile("UserNo").ToString)
        ' The date goes through DateTime2String_Date so it is stored in the same format the
        ' screens filter and show.
        dr("MDate") = PublicFunction.DateTime2String_Date(Today.AddDays(-daysAgo)) : dr("MTime") = sTime
        dr("PParasSubType") = subType : dr("PValue1") = mgdL : dr("PMeterSlotType") = slot : dr("PMeasuredStatus") = status
        dr("SMeasuredStatus") = 3 : dr("MeterNo") = 1 : dr("Note") = "" : dr("SaveDTime") = "2026/01/01 09:00:00"
        Assert.True(New GetDBData().Insert2DB(dr))
    End Sub

    ''' <summary>Readings of the last month in every slot and state, the target being 70 to 180 mg/dL.</summary>
    Private Shared Sub AddMonthOfReadings()
        ' Read with AddReading's argument order, these are day, time, mg/dL, slot and status.
        ' Status 1 and 2 carry no value and are listed as Lo and Hi. The values 180 and 70 sit on
        ' the edges of the 70 to 180 target, 250 is above it and 60 is below it, and the slots are
        ' 0, 1 and 2.
        AddReading(1, "08:15", 123)
        AddReading(2, "12:00", 250, 1)
        AddReading(3, "19:30", 60, 2)
        AddReading(4, "07:00", 0, 0, 1)
        AddReading(5, "07:00", 0, 0, 2)
        AddReading(6, "07:00", 180)
        AddReading(7, "13:00", 70, 1)
    End Sub

    ''' <summary>Picks a date range as the user does, which also sets the date pickers.</summary>
    Private Shared Sub PickRange(ByVal c As BGDataCondition, ByVal range As PublicFunction.DateRange)
        ' Setting SelectedValue from code does not raise SelectionChangeCommitted in WinForms, so
        ' the handler is called directly to update the date pickers as a real pick would.
        c.CB_Date_Range.SelectedValue = CInt(range)
        TestSupport.CallPrivate(c, "CB_Date_Range_SelectionChangeCommitted", c.CB_Date_Range, EventArgs.Empty)
    End Sub

    Private Shared Function Values(ByVal l As BGDataList) As String()
        ' The values come back in grid order, which is newest first, as the list screen sorts
        ' them.
        Return l.BGDataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("MR_Value1").Value.ToString).ToArray
    End Function

    Private Shared Function ChartOf(ByVal c As BGChartScatter) As PCLinkMSChart.MPChartBase
        ' The chart is not kept in a field, so it is taken as the first control of the private
        ' panel1; when no chart has been built, Controls(0) throws.
        Return DirectCast(DirectCast(TestSupport.GetPrivate(c, "panel1"), Panel).Controls(0), PCLinkMSChart.MPChartBase)
    End Function

    ''' <summary>The target band the chart draws, as {low, high}.</summary>
    Private Shared Function Band(ByVal chart As PCLinkMSChart.MPChartBase) As Double()
        ' Lo and Hi are private members of the chart's m_Target1, so both are read through
        ' reflection.
        Dim b As Object = TestSupport.GetPrivate(chart, "m_Target1")
        Return {CDbl(TestSupport.GetPrivate(b, "Lo")), CDbl(TestSupport.GetPrivate(b, "Hi"))}
    End Function

    Private Shared Function Condition(ByVal r As BGPrintReport) As BGDataCondition
        ' The report screen exposes no public condition control, so its private BgDataCondition1
        ' is reached through reflection.
        Return DirectCast(TestSupport.GetPrivate(r, "BgDataCondition1"), BGDataCondition)
    End Function

    ''' <summary>Clicks the report screen's button and returns the report its viewer shows.</summary>
    Private Shared Function RunReport(ByVal r As BGPrintReport) As ReportDocument
        Dim rpt As ReportDocument = Nothing
        ' The dialog handler takes the viewer's ReportSource before closing it, so the report
        ' stays reachable after the viewer is gone.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(r.PB_OK),
            Sub(dlg)
                rpt = DirectCast(DirectCast(dlg, ReportViewForm).CrystalReportViewer1.ReportSource, ReportDocument)
                TestSupport.CloseDialog(dlg)
            End Sub)
        Return rpt
    End Function

    Private Shared Function Export(ByVal l As BGDataList, ByVal sPath As String) As String
        ' A Nothing path clicks Cancel; any other path is typed into the Export dialog and Next is
        ' clicked.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(l.PB_Export),
            Sub(dlg)
                Dim ex As Export = DirectCast(dlg, Export)
                If sPath Is Nothing Then
                    TestSupport.ClickOn(ex.PB_Cancel)
                Else
                    ex.tb_Path.Text = sPath
                    TestSupport.ClickOn(ex.PB_Next)
                End If
            End Sub)
        ' The returned text is whatever the list's private status label shows once the dialog is
        ' done, either the Export_OK or the Export_Fail resource.
        Return DirectCast(TestSupport.GetPrivate(l, "_l_ExportStatus"), Label).Text
    End Function

    <Fact>
    Public Sub ListShowsTheReadingsEachFilterMatches()
        ' The defaults are last month, glucose and slot Gen (0). Only 123, Lo, Hi and 180 pass
        ' them, newest first. The subtype 9 reading, the slot 3 reading, the 40 and 400 day old
        ' readings and u2's 111 all drop out.
        Dim f As MainForm = TestSupport.StartWithUser()
        TestSupport.AddUser("u2", New String(,) {})
        AddMonthOfReadings()
        AddReading(1, "09:00", 150, 0, 0, 9)
        AddReading(2, "07:00", 99, 3)
        AddReading(40, "07:00", 100)
        AddReading(400, "07:00", 101)
        AddReading(1, "07:00", 111, 0, 0, 0, PublicFunction.getUserProfile_ALL().Select("UserID = 'u2'")(0)("UserNo").ToString)
        Dim l As BGDataList = TestSupport.Screen(Of BGDataList)(f, 2)
        Dim c As BGDataCondition = l.BgDataCondition1

        ' Last month, glucose, Gen: newest first, Lo and Hi as their texts.
        Assert.Equal({"123 mg/dL", "Lo", "Hi", "180 mg/dL"}, Values(l))
        ' Row 0 is the 123 reading from day 1 at 08:15, with slot Gen and slot value 0.
        Assert.Equal({"Glucose", "Gen", "0"}, {"MR_ParameterType", "slot", "slotValue"}.Select(Function(n) l.BGDataGridView1.Rows(0).Cells(n).Value.ToString))
        c.SlotComboBox1.ComboBox1.SelectedValue = 1
        TestSupport.ClickOn(l.PB_OK)
        ' Slot 1 keeps the day 2 reading of 250 and the day 7 reading of 70.
        Assert.Equal({"250 mg/dL", "70 mg/dL"}, Values(l))
        c.SlotComboBox1.ComboBox1.SelectedValue = 99
        TestSupport.ClickOn(l.PB_OK)
        ' Slot value 99 shows all seven readings of the month in slots 0 to 2, while the day 2
        ' reading of 99 in slot 3 is still not listed.
        Assert.Equal({"123 mg/dL", "250 mg/dL", "60 mg/dL", "Lo", "Hi", "180 mg/dL", "70 mg/dL"}, Values(l))
        PickRange(c, PublicFunction.DateRange.Month_2)
        TestSupport.ClickOn(l.PB_OK)
        ' Two months reaches back far enough for the 40 day old reading, which, being the oldest,
        ' comes last.
        Assert.Equal("100 mg/dL", Values(l).Last)
        PickRange(c, PublicFunction.DateRange.All)
        TestSupport.ClickOn(l.PB_OK)
        ' With All, the 40 and 400 day old readings follow the seven monthly rows.
        Assert.Equal({"100 mg/dL", "101 mg/dL"}, Values(l).Skip(7))
        PickRange(c, PublicFunction.DateRange.Userdefine)
        c.DTP_BGFrom.Value = Today.AddDays(-3)
        c.DTP_BGTo.Value = Today.AddDays(-2)
        TestSupport.ClickOn(l.PB_OK)
        ' From 3 to 2 days ago, with slot still 99, the range holds 250 (day 2) and 60 (day 3);
        ' the day 2 reading in slot 3 is still left out.
        Assert.Equal({"250 mg/dL", "60 mg/dL"}, Values(l))
        PickRange(c, PublicFunction.DateRange.Month_1)
        c.cb_MP_Type.SelectedValue = "99"
        TestSupport.ClickOn(l.PB_OK)
        ' Type "99" adds the subtype 9 reading of 150, making 8 rows. At 09:00 on day 1 it is the
        ' newest, so row 0 shows the cholesterol label.
        Assert.Equal(8, Values(l).Length)
        Assert.Equal(MainForm.rm.GetString("MPShow_CHOL"), l.BGDataGridView1.Rows(0).Cells("MR_ParameterType").Value.ToString)
    End Sub

    <Fact>
    Public Sub MmolUserSeesConvertedValuesAndTargetOnListChartAndReport()
        Dim f As MainForm = TestSupport.StartWithUser()
        TestSupport.AddUser("u2", New String(,) {{"GlucoseUnit", "2"}})
        f.RefreshUserName()
        ' Index 1 selects u2, whose unit is mmol/L, so the readings added next belong to u2.
        f.CB_User.SelectedIndex = 1
        Application.DoEvents()
        AddReading(1, "08:15", 123)
        AddReading(2, "12:00", 250)
        AddReading(3, "19:30", 60)

        ' The expected texts keep one decimal: 123, 250 and 60 mg/dL show as 6.8, 13.8 and 3.3
        ' mmol/L.
        Assert.Equal({"6.8 mmol/L", "13.8 mmol/L", "3.3 mmol/L"}, Values(TestSupport.Screen(Of BGDataList)(f, 2)))
        Dim chart As PCLinkMSChart.MPChartBase = ChartOf(TestSupport.Screen(Of BGChartScatter)(f, 3))
        ' The chart lists the same readings oldest first: day 3, then day 2, then day 1.
        Assert.Equal({3.3F, 13.8F, 6.8F}, chart.Para1DataList.Select(Function(p) p.PValue))
        ' The 70 to 180 mg/dL target is drawn as 3.9 to 10.0 mmol/L after rounding to three
        ' places.
        Assert.Equal({3.9, 10.0}, Band(chart).Select(Function(v) Math.Round(v, 3)))
        Dim rpt As ReportDocument = RunReport(TestSupport.Screen(Of BGPrintReport)(f, 4))
        Assert.Equal({"10.0", "3.9", "mmol/L"}, {"UTraget", "LTraget", "BG_Unit"}.Select(Function(n) rpt.ParameterValues(n).ToString))
        ' In mmol/L, all three readings have a value; 13.8 lies above 10.0, 6.8 lies within the
        ' band and 3.3 lies below it, giving counts of 3, 1, 1 and 1.
        Assert.Equal({3.0F, 1.0F, 1.0F, 1.0F}, {"N1", "N2", "N3", "N4"}.Select(Function(n) CSng(rpt.ParameterValues(n))))
        Assert.Equal("6.8 mmol/L", rpt.DataSource.Tables("MPDataResult").Rows(0)("MR_ParaValue").ToString)
    End Sub

    <Fact>
    Public Sub EachScreenRefusesAStartDateAfterTheEndDate()
        Dim f As MainForm = TestSupport.StartWithUser()
        AddMonthOfReadings()
        ' Each message box's private text is collected before the box is closed, so the final
        ' Assert can count them.
        Dim messages As New List(Of String)
        Dim answer As Action(Of Form) = Sub(dlg)
                                            messages.Add(CStr(TestSupport.GetPrivate(dlg, "msgbox_text")))
                                            TestSupport.CloseDialog(dlg)
                                        End Sub
        ' From today to yesterday puts the start one day after the end.
        Dim setWrongRange As Action(Of BGDataCondition) = Sub(c)
                                                             PickRange(c, PublicFunction.DateRange.Userdefine)
                                                             c.DTP_BGFrom.Value = Today
                                                             c.DTP_BGTo.Value = Today.AddDays(-1)
                                                         End Sub

        Dim l As BGDataList = TestSupport.Screen(Of BGDataList)(f, 2)
        setWrongRange(l.BgDataCondition1)
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(l.PB_OK), answer)
        ' The check stops before the grid is filled, so it stays empty.
        Assert.Equal(0, l.BGDataGridView1.Rows.Count)
        ' Export rebuilds the list first, so it stops at the same check without asking for a file.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(l.PB_Export), answer)
        Dim c3 As BGChartScatter = TestSupport.Screen(Of BGChartScatter)(f, 3)
        setWrongRange(c3.BgDataCondition1)
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(c3.PB_OK), answer)
        ' No chart is built, so panel1 holds no control.
        Assert.Empty(DirectCast(TestSupport.GetPrivate(c3, "panel1"), Panel).Controls)
        Dim r As BGPrintReport = TestSupport.Screen(Of BGPrintReport)(f, 4)
        setWrongRange(Condition(r))
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(r.PB_OK), answer)

        ' Only the message boxes were opened: no export dialog and no report viewer.
        Assert.Equal(Enumerable.Repeat(MainForm.rm.GetString("DateRangeWrong"), 4), messages)
    End Sub

    <Fact>
    Public Sub DoubleClickedReadingGetsTheNoteTypedInTheEditForm()
        ' Two readings are listed newest first, so grid row 1 is the day 2 reading of 124.
        Dim f As MainForm = TestSupport.StartWithUser()
        AddReading(1, "08:15", 123)
        AddReading(2, "12:00", 124)
        Dim l As BGDataList = TestSupport.Screen(Of BGDataList)(f, 2)
        Dim shown As New List(Of String)
        ' The handler gets two dialogs: first the edit form, and then one more that is not an edit
        ' form and is simply closed.
        Dim asked As List(Of Form) = TestSupport.AnswerDialogs(
            Sub() TestSupport.CallPrivate(l, "BGDataGridView1_CellDoubleClick", l.BGDataGridView1, New DataGridViewCellEventArgs(0, 1)),
            Sub(dlg)
                Dim edit As BGResultEditForm = TryCast(dlg, BGResultEditForm)
                If edit Is Nothing Then
                    TestSupport.CloseDialog(dlg)
                    Return
                End If
                shown.AddRange({edit.lb_DateTime.Text, edit.lb_hValue.Text, edit.lb_Value.Text})
                ' The note box is private, so it is reached through reflection before Save is
                ' clicked.
                DirectCast(TestSupport.GetPrivate(edit, "_TB_Note"), TextBox).Text = "after lunch"
                TestSupport.ClickOn(edit.PB_Save)
            End Sub)
        Assert.Equal(2, asked.Count)
        Assert.Equal({PublicFunction.DateTime2String_Date(Today.AddDays(-2)) & " 12:00", "Glucose", "124 mg/dL"}, shown)
        ' In insertion order, only the second stored reading, the 124 one, gains the note.
        Assert.Equal({"", "after lunch"}, PublicFunction.findData_MResult(" order by AutoNo").Rows.Cast(Of DataRow).Select(Function(r) r("Note").ToString))
        ' The grid shows the saved note in the same row, so the list is rebuilt after the edit
        ' form closes.
        Assert.Equal("after lunch", l.BGDataGridView1.Rows(1).Cells("MR_Note").Value.ToString)
    End Sub

    <Fact>
    Public Sub ExportWritesTheListedRowsToTxtAndCsv()
        Dim f As MainForm = TestSupport.StartWithUser()
        AddReading(1, "08:15", 123)
        AddReading(4, "07:00", 0, 0, 1)
        AddReading(2, "12:00", 250, 1)
        ' The exported line shows that this note lands on the 123 reading, the first one stored.
        Assert.True(PublicFunction.UpdateMResult("1", "before breakfast"))
        Dim l As BGDataList = TestSupport.Screen(Of BGDataList)(f, 2)
        Dim d1 As String = PublicFunction.DateTime2String_Date(Today.AddDays(-1))
        Dim d4 As String = PublicFunction.DateTime2String_Date(Today.AddDays(-4))
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "GlucoseScreenTests")
        IO.Directory.CreateDirectory(sDir)

        ' Only the rows listed under the default Gen filter are written, so the slot 1 reading of
        ' 250 is left out. The .txt file is comma separated, with an empty Hematocrit field.
        Assert.Equal(MainForm.rm.GetString("Export_OK"), Export(l, IO.Path.Combine(sDir, "list.txt")))
        Assert.Equal({"User ID,Date,Time,Parameter,Value,Hematocrit,Gen/AC/PC,Note",
                      "u1," & d1 & ",08:15,Glucose,123 mg/dL,,Gen,before breakfast",
                      "u1," & d4 & ",07:00,Glucose,Lo,,Gen,"}, IO.File.ReadAllLines(IO.Path.Combine(sDir, "list.txt")))
        Assert.Equal(MainForm.rm.GetString("Export_OK"), Export(l, IO.Path.Combine(sDir, "list.csv")))
        ' The .csv file is tab separated. Each field except Parameter and the empty Hematocrit is
        ' wrapped as ="…", and every row ends in a tab. An empty note becomes ="".
        Assert.Equal({"User ID" & vbTab & "Date" & vbTab & "Time" & vbTab & "Parameter" & vbTab & "Value" & vbTab & "Hematocrit" & vbTab & "Gen/AC/PC" & vbTab & "Note",
                      "=""u1""" & vbTab & "=""" & d1 & """" & vbTab & "=""08:15""" & vbTab & "Glucose" & vbTab & "=""123 mg/dL""" & vbTab & vbTab & "=""Gen""" & vbTab & "=""before breakfast""" & vbTab,
                      "=""u1""" & vbTab & "=""" & d4 & """" & vbTab & "=""07:00""" & vbTab & "Glucose" & vbTab & "=""Lo""" & vbTab & vbTab & "=""Gen""" & vbTab & "=""""" & vbTab},
                     IO.File.ReadAllLines(IO.Path.Combine(sDir, "list.csv")))

        ' A cancelled dialog and any other extension write nothing.
        Assert.Equal(MainForm.rm.GetString("Export_Fail"), Export(l, Nothing))
        ' An unsupported extension such as .xls also reports Export_Fail, and the file is never
        ' created.
        Assert.Equal(MainForm.rm.GetString("Export_Fail"), Export(l, IO.Path.Combine(sDir, "list.xls")))
        Assert.False(IO.File.Exists(IO.Path.Combine(sDir, "list.xls")))
        ' The temp folder is removed so a later run starts without the two exported files.
        IO.Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub ChartGetsTheFilteredReadingsAndTheTargetInEachView()
        ' The 40 day old reading is added so that each view shows it is excluded by the one month
        ' range.
        Dim f As MainForm = TestSupport.StartWithUser()
        AddMonthOfReadings()
        AddReading(40, "07:00", 100)
        Dim c As BGChartScatter = TestSupport.Screen(Of BGChartScatter)(f, 3)

        ' Last month and Gen: only readings with a value, oldest first.
        Assert.IsType(Of PCLinkMSChart.LinearTrend)(ChartOf(c))
        ' Under the Gen defaults, the chart keeps only slot 0 readings with a value, oldest first:
        ' 180 from day 6, then 123 from day 1. Lo and Hi, stored as 0, are left out.
        Assert.Equal({180.0F, 123.0F}, ChartOf(c).Para1DataList.Select(Function(p) p.PValue))
        c.BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue = 99
        Dim views() As Type = {GetType(PCLinkMSChart.LinearTrend), GetType(PCLinkMSChart.LinearTrendByTime), GetType(PCLinkMSChart.LinearTrendByWeek)}
        For v As Integer = 0 To 2
            ' Indexes 0, 1 and 2 of the group combo build LinearTrend, LinearTrendByTime and
            ' LinearTrendByWeek, in the order of views.
            c.BgDataCondition1.ChartGroupComboBox1.ComboBox1.SelectedIndex = v
            TestSupport.ClickOn(c.PB_OK)
            Dim chart As PCLinkMSChart.MPChartBase = ChartOf(c)
            Assert.IsType(views(v), chart)
            ' In every view, the data is the same five valued readings, from 7 days ago to 1 day
            ' ago, with their slots 1, 0, 2, 1 and 0, and the same 70 to 180 band.
            Assert.Equal({70.0F, 180.0F, 60.0F, 250.0F, 123.0F}, chart.Para1DataList.Select(Function(p) p.PValue))
            Assert.Equal({1, 0, 2, 1, 0}, chart.Para1DataList.Select(Function(p) p.PSlot))
            Assert.Equal(PublicFunction.DateTime2String_Date(Today.AddDays(-7)), chart.Para1DataList(0).mDate)
            Assert.Equal({70.0, 180.0}, Band(chart))
        Next
    End Sub

    <Fact>
    Public Sub ReportHoldsTheReadingsAndTheirCountsAgainstTheTarget()
        Dim f As MainForm = TestSupport.StartWithUser()
        AddMonthOfReadings()
        AddReading(40, "07:00", 100)
        Dim r As BGPrintReport = TestSupport.Screen(Of BGPrintReport)(f, 4)
        ' Slot 99 takes in all three slots, so the report covers the same month as the chart.
        Condition(r).SlotComboBox1.ComboBox1.SelectedValue = 99
        Dim rpt As ReportDocument = RunReport(r)

        Assert.NotEmpty(DirectCast(rpt.DataSource.Tables("Images").Rows(0)("img"), Byte()))
        ' The report's rows are in list order, newest first, including Lo and Hi. The 40 day old
        ' reading falls outside the month.
        Assert.Equal({"123 mg/dL", "250 mg/dL", "60 mg/dL", "Lo", "Hi", "180 mg/dL", "70 mg/dL"},
                     rpt.DataSource.Tables("MPDataResult").Rows.Cast(Of DataRow).Select(Function(row) row("MR_ParaValue").ToString))
        ' All readings with a value, then above, within (bounds included) and below 70 to 180.
        Dim p As IReadOnlyDictionary(Of String, Object) = rpt.ParameterValues
        ' The five valued readings are 123, 250, 60, 180 and 70. One (250) is above 180; three
        ' (123, 180, 70) are within, since the bounds count; one (60) is below 70.
        Assert.Equal({5.0F, 1.0F, 3.0F, 1.0F}, {"N1", "N2", "N3", "N4"}.Select(Function(n) CSng(p(n))))
        ' The maxima per group are 250 overall, 250 above, 180 within and 60 below.
        Assert.Equal({250.0F, 250.0F, 180.0F, 60.0F}, {"Max1", "Max2", "Max3", "Max4"}.Select(Function(n) CSng(p(n))))
        ' The minima per group are 60 overall, 250 above, 70 within and 60 below.
        Assert.Equal({60.0F, 250.0F, 70.0F, 60.0F}, {"Min1", "Min2", "Min3", "Min4"}.Select(Function(n) CSng(p(n))))
        ' Each share is the group's count out of 5, with two decimals: 1 of 5 gives 20.00 and 3 of
        ' 5 gives 60.00.
        Assert.Equal({"100.00", "20.00", "60.00", "20.00"}, {"P1", "P2", "P3", "P4"}.Select(Function(n) p(n).ToString))
        Assert.Equal({"180", "70", "mg/dL", "u1", "Glucose Report"}, {"UTraget", "LTraget", "BG_Unit", "UserID", "ReportTitle"}.Select(Function(n) p(n).ToString))
        ' The profile keeps no birthday, height or weight, and names are hidden (showName and
        ' showTechnician are off), so BGPrintReport gives these no value; every other one is set.
        Dim unset() As String = {"UserName", "TName", "Technician", "TTechnician", "Birthday", "TBirthday", "Height", "THeight", "Weight", "TWeight", "BG_UnitType"}
        ' Every declared parameter outside the unset list must have a value, so a newly declared
        ' parameter the screen never sets makes this fail.
        Assert.Empty(rpt.DeclaredParameterNames.Except(unset).Where(Function(n) Not p.ContainsKey(n)))
    End Sub

    ''' <summary>
    ''' Under Mono's font scaling the chart is taller than its panel, which must scroll to show it all.
    ''' </summary>
    <Fact>
    Public Sub TheWholeChartCanBeScrolledIntoView()
        Dim f As MainForm = TestSupport.StartWithUser()
        AddReading(1, "08:15", 123)
        Dim c As BGChartScatter = TestSupport.Screen(Of BGChartScatter)(f, 3)
        Dim panel As Panel = DirectCast(TestSupport.GetPrivate(c, "panel1"), Panel)
        ' DisplayRectangle spans the panel's scrollable area, so being at least as tall as the
        ' chart's Bottom means scrolling can reach the chart's lower edge.
        Assert.True(panel.DisplayRectangle.Height >= ChartOf(c).Bottom)
    End Sub
End Class
