''' <summary>
''' The software settings and user profile screens (menu panels 9 and 10), edited and saved as a
''' user does.
''' </summary>
Public Class SettingsTests
    ''' <summary>Opens a cell for editing as a click on it does and returns its editing control.</summary>
    Private Shared Function Edit(ByVal grid As DataGridView, ByVal cell As DataGridViewCell) As Control
        ' BeginEdit works on the current cell, so focus and CurrentCell are set first.
        ' EditingControl is Nothing if editing didn't start.
        grid.Focus()
        grid.CurrentCell = cell
        grid.BeginEdit(True)
        Return grid.EditingControl
    End Function

    ''' <summary>Picks sChoice from a combo cell's drop-down.</summary>
    Private Shared Sub Pick(ByVal grid As DataGridView, ByVal cell As DataGridViewCell, ByVal sChoice As String)
        Dim combo As ComboBox = DirectCast(Edit(grid, cell), ComboBox)
        ' FindStringExact returns -1 when nothing matches, which clears the selection instead of
        ' failing. DoEvents lets the grid process the change before the caller reads the result.
        combo.SelectedIndex = combo.FindStringExact(sChoice)
        Application.DoEvents()
    End Sub

    ''' <summary>The unit cell of the row for measure type t.</summary>
    Private Shared Function UnitCell(ByVal grid As DataGridView, ByVal t As GetDBData.MeasureType) As DataGridViewCell
        ' Rows are matched by the measure type number kept as text in the first cell's Tag. First
        ' throws when no row has that type.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Tag.ToString = CInt(t).ToString).Cells(1)
    End Function

    <Fact>
    Public Sub SoftwareSettingsShowTheUnitNamesAndSaveThePickedValues()
        Dim f As MainForm = TestSupport.StartWithUser()
        Dim s As SoftwareSet = TestSupport.Screen(Of SoftwareSet)(f, 9)
        Dim units As DataGridView = DirectCast(TestSupport.GetPrivate(s, "dataGridView1"), DataGridView)
        Dim personal As DataGridView = DirectCast(TestSupport.GetPrivate(s, "DGV_personal"), DataGridView)
        Assert.Equal("mg/dL", UnitCell(units, GetDBData.MeasureType.Glucose).FormattedValue)
        ' Row 1 of the personal grid holds the date format.
        Assert.Equal("yyyy/MM/dd", personal.Rows(1).Cells(1).FormattedValue)

        Pick(personal, personal.Rows(1).Cells(1), "dd/MM/yyyy")
        ' The label shows today's date in the picked format before anything is saved. The quoted
        ' slashes keep them literal instead of becoming the culture's date separator.
        Assert.Equal(Today.ToString("dd'/'MM'/'yyyy"), DirectCast(TestSupport.GetPrivate(s, "label1"), Label).Text)
        Pick(units, UnitCell(units, GetDBData.MeasureType.Glucose), "mmol/L")
        Pick(units, UnitCell(units, GetDBData.MeasureType.Thermo), "°F")
        ' Saving shows exactly one message box.
        Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(s.PB_Save), AddressOf TestSupport.CloseDialog))

        Dim profile As DataRow = PublicFunction.dr_Now_UserProfile
        ' The picked values are checked both as stored on the user profile and in the application
        ' settings.
        Assert.Equal({"3", "2", "256"}, {profile("Date_Format").ToString, profile("GlucoseUnit").ToString, profile("IRTUnit").ToString})
        Assert.Equal({3, 2, 256}, {TestSupport.Settings.DateFormat, TestSupport.Settings.GlucoseUnit, TestSupport.Settings.SThermoUnit})
        Assert.Equal("dd/MM/yyyy", MainForm.sDateFormat)
        Assert.Equal("mmol/L", UnitCell(units, GetDBData.MeasureType.Glucose).FormattedValue)
        ' The rebuilt grids' drop-downs start on the saved values.
        Assert.Equal("2", DirectCast(Edit(units, UnitCell(units, GetDBData.MeasureType.Glucose)), ComboBox).SelectedValue)
        Assert.Equal("3", DirectCast(Edit(personal, personal.Rows(1).Cells(1)), ComboBox).SelectedValue)
        ' What the settings file holds is what the next start reads, the settings left at their default included.
        TestSupport.Settings.Reload()
        Assert.Equal(2, TestSupport.Settings.GlucoseUnit)
        Assert.Equal("06:00", TestSupport.Settings.SlotTime1)
    End Sub

    <Fact>
    Public Sub UserProfileSavesTheEditedIDNoteAndTargetAndRefusesALowerLimitAboveTheUpper()
        Dim f As MainForm = TestSupport.StartWithUser("u1")
        Dim p As UserProfile = TestSupport.Screen(Of UserProfile)(f, 10)
        Dim grid As DataGridView = DirectCast(TestSupport.GetPrivate(p, "_dataGridView1"), DataGridView)
        ' The lower limit is kept from before the edits, to check later that a refused save leaves
        ' it unchanged.
        Dim sLower As String = PublicFunction.getUserProfile_TargetRange(GetDBData.MeasureType.Glucose, False)
        p.TB_UserID.Text = "u9"
        p.TB_Note.Text = "after meals"
        ' Cell 2 holds the upper limit, as the read-back with True shows.
        Edit(grid, grid.Rows(0).Cells(2)).Text = "150"
        Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(p.PB_Save), AddressOf TestSupport.CloseDialog))
        Assert.Equal("u9", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal("after meals", PublicFunction.dr_Now_UserProfile("Note"))
        Assert.Equal("150", PublicFunction.getUserProfile_TargetRange(GetDBData.MeasureType.Glucose, True))
        Assert.Equal("u9", TestSupport.Settings.SUserID)

        ' The lower limit 160 is above the saved upper limit 150. The save still shows one
        ' message, but the lower limit keeps its old value.
        Edit(grid, grid.Rows(0).Cells(1)).Text = "160"
        Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(p.PB_Save), AddressOf TestSupport.CloseDialog))
        Assert.Equal(sLower, PublicFunction.getUserProfile_TargetRange(GetDBData.MeasureType.Glucose, False))
    End Sub

    <Fact>
    Public Sub UserProfileWithKetoneFirstLeavesItsBlankLowerLimitAndSaves()
        Dim f As MainForm = TestSupport.StartWithUser("u1")
        ' Ketone to hematocrit, without glucose: the ketone row, with no lower limit, comes first.
        TestSupport.SetSoftwareSetting("MPShow", 126)
        Dim p As UserProfile = TestSupport.Screen(Of UserProfile)(f, 10)
        Dim grid As DataGridView = DirectCast(TestSupport.GetPrivate(p, "_dataGridView1"), DataGridView)
        ' Tag "1" is the ketone row, so it comes first.
        Assert.Equal("1", grid.Rows(0).Cells(0).Tag)
        Edit(grid, grid.Rows(0).Cells(2)).Text = "2"
        Assert.Single(TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(p.PB_Save), AddressOf TestSupport.CloseDialog))
        ' The value typed as 2 is checked as 60 in the column that getUserProfileLoAndUp names for
        ' ketone's upper limit.
        Assert.Equal(60.0, CDbl(PublicFunction.dr_Now_UserProfile(PublicFunction.getUserProfileLoAndUp(GetDBData.MeasureType.Ketone, True))))
    End Sub

    <Fact>
    Public Sub AUnitTypeWithNoUnitsIsLeftOutAndTheTypesAfterItStay()
        Dim f As MainForm = TestSupport.StartWithUser()
        TestSupport.SetSoftwareSetting("CHOLUnit", 0)
        Dim s As SoftwareSet = TestSupport.Screen(Of SoftwareSet)(f, 9)
        Dim units As DataGridView = DirectCast(TestSupport.GetPrivate(s, "dataGridView1"), DataGridView)
        ' Glucose, then uric acid to temperature: only cholesterol (2) is left out.
        Assert.Equal({"0", "3", "4", "5", "6", "7", "8"}, units.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Tag.ToString))
    End Sub

    <Fact>
    Public Sub AWirelessOnlyLinkShowsThePortsAndIsSavedAsWireless()
        ' The form is built here instead of by StartWithUser, so that the user row already holds
        ' ConWay 1 when the form loads.
        TestSupport.FreshDatabase()
        TestSupport.AddUser("u1", {{"ConWay", "1"}})
        Dim f As New MainForm
        f.Show()
        Application.DoEvents()
        ' The setting is changed after the form is shown, and before the settings panel is opened.
        TestSupport.SetSoftwareSetting("ConWayShow", 2)
        Dim s As SoftwareSet = TestSupport.Screen(Of SoftwareSet)(f, 9)
        Dim m As UC_Meter = DirectCast(TestSupport.GetPrivate(s, "ucMeter"), UC_Meter)
        Assert.True(m.cb_comport.Visible)
        ' Saved, or refused where this machine has no serial port; never turned into a cable link.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(s.PB_Save), AddressOf TestSupport.CloseDialog)
        ' Whichever dialog appears, the stored link stays "1".
        Assert.Equal("1", PublicFunction.dr_Now_UserProfile("ConWay").ToString)
    End Sub

    <Fact>
    Public Sub HeightInFeetAndInchesShowsTheWholeFeet()
        TestSupport.Settings.SHeightUnit = PublicFunction.UnitType.Feet_Inch
        ' 182 cm is 71.65 in: 5 ft 11 in.
        Assert.Equal({5.0F, 11.0F}, {PublicFunction.chFormValue_Height_Feet(182), PublicFunction.chFormValue_Height_Inch(182)})
    End Sub
End Class
