''' <summary>
''' The meter link: download (panel 1) and the meter settings tabs (panel 8), against the simulated
''' meter file named in TELDALOR_METER_FILE.
''' </summary>
Public Class MeterTests
    ''' <summary>
    ''' Looks the key up through the main form's resource manager. Assertions therefore compare
    ''' against the same localized text the screens show, whatever the UI culture is.
    ''' </summary>
    Private Shared Function Msg(ByVal sKey As String) As String
        Return MainForm.Default.rm.GetString(sKey)
    End Function

    ''' <summary>
    ''' Writes the lines to a new temp file and points TELDALOR_METER_FILE at it. The variable is
    ''' process-wide, so every later meter access in the test reads this file until the next call.
    ''' The path is returned so a test can rewrite or delete the file, or check what the link wrote
    ''' back to it.
    ''' </summary>
    Private Shared Function UseMeterFile(ByVal ParamArray lines() As String) As String
        Dim sFile As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(sFile, lines)
        Environment.SetEnvironmentVariable("TELDALOR_METER_FILE", sFile)
        Return sFile
    End Function

    ''' <summary>
    ''' Searches depth-first: each child is tested before its own descendants, and the first match
    ''' in Controls order wins. root itself is never tested. Returns Nothing when no control of type
    ''' T lies below root, which the tests use to assert that a wizard step is absent.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal root As Control) As T
        For Each c As Control In root.Controls
            Dim found As T = If(TypeOf c Is T, DirectCast(c, T), Find(Of T)(c))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks c and answers each message box it opens with answer; returns their texts.</summary>
    Private Shared Function Click(ByVal c As Control, Optional ByVal answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim texts As New List(Of String)
        ' Every message box raised during the click goes through the handler in the order shown,
        ' so the returned list keeps that order. An empty list means the click opened no box.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(c),
            Sub(dlg)
                ' Mono's message box keeps its text in this field.
                texts.Add(CStr(TestSupport.GetPrivate(dlg, "msgbox_text")))
                ' DialogResult is set before Close, so the box reports this answer to the code
                ' that opened it. For example, No on the clear-memory confirmation leaves the
                ' meter file untouched.
                dlg.DialogResult = answer
                dlg.Close()
            End Sub)
        Return texts
    End Function

    ''' <summary>Picks the model in step 1 of a wizard and clicks its Next button; returns the messages.</summary>
    Private Shared Function Connect(ByVal step12 As UC_Step12, ByVal next_ As Control, ByVal sModel As String) As List(Of String)
        ' The model has to be picked before Next is clicked. A model that differs from the project
        ' line of the meter file makes Next report Msg_ComError instead of Msg_ComOK, as the
        ' refusal test shows.
        Find(Of UC_Meter)(step12).CB_Meter.SelectedItem = sModel
        Return Click(next_)
    End Function

    ''' <summary>
    ''' Opens Download, connects to sModel and downloads sCount readings, expecting the given
    ''' messages; returns the download panel.
    ''' </summary>
    Private Shared Function Download(ByVal sModel As String, ByVal sCount As String, ByVal ParamArray expected() As String) As UC_DownLoad
        ' The screen just opened is taken as Controls(0) of the main panel.
        MainForm.OpenPanel(1)
        Dim dl As UC_DownLoad = DirectCast(MainForm.Default.Panel_Main.Controls(0), UC_DownLoad)
        ' The connect step must report exactly one message, Msg_ComOK. Only after that does step 3
        ' exist for Find to reach.
        Assert.Equal({Msg("Msg_ComOK")}, Connect(Find(Of UC_Step12)(dl), dl.PB_Next, sModel))
        ' An empty count is passed through as well, so a test can expect Msg_NotEmpty from the
        ' next click.
        Find(Of UC_Download_Step3)(dl).CBox1.Text = sCount
        Assert.Equal(expected, Click(dl.PB_Next))
        Return dl
    End Function

    ''' <summary>
    ''' Reads every stored result ordered by date and then time. Each row is flattened to its eleven
    ''' fields joined by spaces, so whole rows can be compared as strings.
    ''' </summary>
    Private Shared Function Stored() As List(Of String)
        Return PublicFunction.findData_MResult(" order by MDate, MTime").Rows.Cast(Of DataRow).Select(
            Function(r) String.Join(" ", {"MDate", "MTime", "PParasType", "PParasSubType", "PValue1", "PValue2", "PValue3",
                                          "PMeterSlotType", "PMeasuredStatus", "UserNo", "MeterNo"}.Select(Function(c) r(c).ToString))).ToList
    End Function

    Private Shared Function Statuses(ByVal dl As UC_DownLoad) As List(Of String)
        ' Column 5 of step 3's grid holds each reading's save status, SSaved or SExist in these
        ' tests. An empty grid gives an empty list.
        Return Find(Of UC_Download_Step3)(dl).DGView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(5).Value.ToString).ToList
    End Function

    ''' <summary>Opens meter settings on the given tab and connects its step 1 to sModel; returns the tab page.</summary>
    Private Shared Function MeterSetTab(ByVal iTab As Integer, ByVal sModel As String) As TabPage
        ' The tab control is private and is reached by reflection. The tab is selected first so
        ' that Find searches only that tab's own wizard.
        MainForm.OpenPanel(8)
        Dim tc As TabControl = DirectCast(TestSupport.GetPrivate(MainForm.Default.Panel_Main.Controls(0), "tabControl1"), TabControl)
        tc.SelectedIndex = iTab
        Dim step12 As UC_Step12 = Find(Of UC_Step12)(tc.SelectedTab)
        Assert.Equal({Msg("Msg_ComOK")}, Connect(step12, step12.PB_Next, sModel))
        Return tc.SelectedTab
    End Function

    <Fact>
    Public Sub DownloadStoresEachKindConvertedAndADownloadAgainStoresNothingNew()
        TestSupport.StartWithUser()
        Dim sUser As String = PublicFunction.dr_Now_UserProfile("UserNo").ToString
        ' TD3261 (AutoNo 14) measures glucose and temperature; TD3128 (AutoNo 17) blood pressure.
        UseMeterFile("project=3128", "reading=2024/04/29 08:15;bp;120/80/70", "reading=2024/04/29 20:15;bp;135/85/66")
        ' No messages are expected: the blood pressure readings are stored without any box.
        Download("TD3128", "All")
        ' This second file replaces the first one for the next download. Its six readings mix
        ' glucose, glucose2in1 and temperature, each with a different field layout.
        UseMeterFile("project=3261", "clock=2024/05/01 09:30:00",
                     "reading=2024/05/01 08:15;glucose;123;1", "reading=2024/05/01 12:40;glucose;250;2;0;2",
                     "reading=2024/04/30 07:50;glucose2in1;99;1", "reading=2024/04/30 19:05;glucose2in1;180;2",
                     "reading=2024/04/29 21:00;temperature;36.6/24", "reading=2024/04/28 06:30;temperature;38.4/22.5")
        Dim dl As UC_DownLoad = Download("TD3261", "All")
        ' Statuses covers only the latest download: six rows, not the eight that are stored.
        Assert.Equal(Enumerable.Repeat(Msg("SSaved"), 6), Statuses(dl))
        ' Date, time, type, subtype, three values, meal slot, status, user, meter.
        Dim expected() As String = {
            "2024/04/28 06:30 2 0 384 225 0 0 0 {0} 14", "2024/04/29 08:15 1 0 120 80 70 0 3 {0} 17",
            "2024/04/29 20:15 1 0 135 85 66 0 3 {0} 17", "2024/04/29 21:00 2 0 366 240 0 0 0 {0} 14",
            "2024/04/30 07:50 3 0 99 0 0 1 0 {0} 14", "2024/04/30 19:05 3 0 180 0 0 2 0 {0} 14",
            "2024/05/01 08:15 0 0 123 0 0 1 0 {0} 14", "2024/05/01 12:40 0 0 250 0 0 2 2 {0} 14"}
        ' Rows from both downloads come back interleaved by date. Temperatures are stored times
        ' ten, so 36.6/24 becomes 366 240. The fourth glucose field lands in the meal slot, and
        ' "250;2;0;2" gives slot 2 and status 2.
        Assert.Equal(expected.Select(Function(s) String.Format(s, sUser)), Stored())

        ' A second click repeats the download from the same file. It shows no message, every row
        ' now reports SExist, and the stored count stays at eight, so readings already stored are
        ' not added again.
        Assert.Empty(Click(dl.PB_Next))
        Assert.Equal(Enumerable.Repeat(Msg("SExist"), 6), Statuses(dl))
        Assert.Equal(8, Stored().Count)
    End Sub

    <Fact>
    Public Sub DownloadNeedsACountTakesTheNewestAndReportsAnEmptyMeter()
        TestSupport.StartWithUser()
        ' There are two glucose readings a day apart. With a count of 1, only the later one may be
        ' stored.
        Dim sFile As String = UseMeterFile("project=4227", "reading=2024/05/01 08:15;glucose;123", "reading=2024/05/02 08:15;glucose;140")
        Dim dl As UC_DownLoad = Download("TD4227", "", Msg("Msg_NotEmpty"))
        Assert.Empty(Stored())
        ' The first click after the message downloads.
        Find(Of UC_Download_Step3)(dl).CBox1.Text = "1"
        Assert.Empty(Click(dl.PB_Next))
        ' Count "1" takes the newest reading: the only stored row starts with the later day.
        Assert.Equal("2024/05/02", Assert.Single(Stored()).Substring(0, 10))

        ' Only the project line is left, so the meter has no readings. The next click reports
        ' Msg_NoDataInMeter, empties the grid and leaves the one stored row alone.
        IO.File.WriteAllLines(sFile, {"project=4227"})
        Assert.Equal({Msg("Msg_NoDataInMeter")}, Click(dl.PB_Next))
        Assert.Empty(Statuses(dl))
        Assert.Single(Stored())
    End Sub

    <Fact>
    Public Sub TwoUserMeterDownloadsBothUsers()
        TestSupport.StartWithUser()
        UseMeterFile("project=3261", "submodel=E", "reading=2024/05/01 08:15;glucose;123;;;;1", "reading=2024/05/01 09:15;glucose;140;;;;2")
        Download("TD3261", "All")
        Assert.Equal({"2024/05/01 08:15 0 0 123", "2024/05/01 09:15 0 0 140"}, Stored().Select(Function(s) s.Substring(0, 24)))
    End Sub

    <Fact>
    Public Sub AMeterOfAnotherModelOrNoMeterIsRefused()
        Dim f As MainForm = TestSupport.StartWithUser()
        Dim sFile As String = UseMeterFile("project=4238", "clock=2024/05/01 09:30:00", "reading=2024/05/01 08:15;glucose;123")
        MainForm.OpenPanel(1)
        Dim dl As UC_DownLoad = DirectCast(f.Panel_Main.Controls(0), UC_DownLoad)
        ' The file names a different project than the model picked, so connecting fails and the
        ' wizard stays on step 1.
        Assert.Equal({Msg("Msg_ComError")}, Connect(Find(Of UC_Step12)(dl), dl.PB_Next, "TD4227"))
        Assert.NotNull(Find(Of UC_Step12)(dl))
        Assert.Null(Find(Of UC_Download_Step3)(dl))
        ' The file is unchanged: a refused connection writes nothing to the meter.
        Assert.Equal({"project=4238", "clock=2024/05/01 09:30:00", "reading=2024/05/01 08:15;glucose;123"}, IO.File.ReadAllLines(sFile))

        ' With no meter file at all, the same click still reports Msg_ComError and stays on step
        ' 1.
        IO.File.Delete(sFile)
        Assert.Equal({Msg("Msg_ComError")}, Click(dl.PB_Next))
        Assert.Null(Find(Of UC_Download_Step3)(dl))
        Assert.Empty(Stored())
    End Sub

    <Fact>
    Public Sub ClearMemoryEmptiesTheMeterOnlyWhenConfirmed()
        TestSupport.StartWithUser()
        Dim sFile As String = UseMeterFile("project=4227", "clock=2024/05/01 09:30:00", "reading=2024/05/01 08:15;glucose;123", "reading=2024/05/02 08:15;glucose;140")
        Dim page As TabPage = MeterSetTab(0, "TD4227")
        Dim clear As UC_ClearMeterRecord = Find(Of UC_ClearMeterRecord)(page)
        ' The button must lie inside the tab page (under Mono the panel scaled less than its pages).
        Assert.True(page.ClientRectangle.Contains(page.RectangleToClient(clear.PB_Next.Parent.RectangleToScreen(clear.PB_Next.Bounds))))

        ' Answering No leaves all four lines. Answering Yes removes the reading lines but keeps
        ' the project and clock lines.
        Assert.Equal({Msg("ClearData_Comfirm")}, Click(clear.PB_Next, DialogResult.No))
        Assert.Equal(4, IO.File.ReadAllLines(sFile).Length)
        Assert.Equal({Msg("ClearData_Comfirm")}, Click(clear.PB_Next, DialogResult.Yes))
        Assert.Equal({"project=4227", "clock=2024/05/01 09:30:00"}, IO.File.ReadAllLines(sFile))
        Assert.Equal(Msg("ClearData_Finish_Title"), clear.lb_MSG.Text)
    End Sub

    <Fact>
    Public Sub SetClockWritesTheChosenTime()
        TestSupport.StartWithUser()
        Dim sFile As String = UseMeterFile("project=4227", "clock=2024/05/01 09:30:00", "reading=2024/05/01 08:15;glucose;123")
        Dim setTime As UC_SetMeterTime = Find(Of UC_SetMeterTime)(MeterSetTab(1, "TD4227"))
        ' The date comes from DTP_Date and the time of day from DTP_Time. The expected file shows
        ' that the date part of the second picker is ignored.
        setTime.RB_SetTime.Checked = True
        setTime.DTP_Date.Value = New Date(2023, 2, 3)
        setTime.DTP_Time.Value = New Date(2024, 1, 1, 14, 5, 6)
        ' Under a culture with another calendar the meter still gets the date picked.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' th-TH uses the Thai Buddhist calendar by default, so formatting by the current culture
        ' would shift the year. The Finally block restores the culture so that later tests run
        ' under the original one.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            Assert.Empty(Click(setTime.PB_Next))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal({"project=4227", "clock=2023/02/03 14:05:06", "reading=2024/05/01 08:15;glucose;123"}, IO.File.ReadAllLines(sFile))
        Assert.Equal(Msg("UpdateMeterTime_Finish"), setTime.tb_MSG.Text)
    End Sub
End Class
