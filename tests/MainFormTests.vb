''' <summary>
''' Drives the main window over a fresh or seeded database, with dialog handlers given to
''' TestSupport.AnswerDialogs typing and clicking as a user would. On first start, only the
''' AddNewUser dialog opens; it stays visible when closed without a user, and once saved the main
''' window shows the glucose list. Adding a user whose ID already exists keeps the dialog open and
''' shows one message box, then the new ID is accepted and selected. OpenPanel(n), for 1 to 13,
''' leaves one screen of the expected type in Panel_Main, with panels 12 and 13 using BPChart and
''' BPPrintReport again. Switching users loads each user's unit and date format, and deleting a user
''' removes that user's readings.
''' </summary>
Public Class MainFormTests
    <Fact>
    Public Sub FirstStartAsksForTheFirstUserThenShowsTheMainWindow()
        TestSupport.FreshDatabase()
        Dim f As New MainForm
        Dim asked As List(Of Form) = TestSupport.AnswerDialogs(Sub() f.Show(),
            Sub(dlg)
                ' The first-run dialog cannot be closed without a user.
                dlg.Close()
                Assert.True(dlg.Visible)
                Dim add As AddNewUser = DirectCast(dlg, AddNewUser)
                add.TB_UserID.Text = "first"
                add.TB_UserName.Text = "Alice"
                TestSupport.ClickOn(add.PB_Save)
            End Sub)
        Assert.IsType(Of AddNewUser)(Assert.Single(asked))
        Assert.Same(f, MainForm.Default)
        Assert.Equal("first", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal("first", TestSupport.Settings.SUserID)
        Assert.Equal("Alice", f.lb_UserName.Text)
        Assert.IsType(Of BGDataList)(Assert.Single(f.Panel_Main.Controls.Cast(Of Control)))
        Assert.Equal("Glucose list", f.Panel_Menu.Controls.Cast(Of MenuItem).First(Function(m) m.ItemType = MenuItem.MenuItemType.BGDataList).LabelStr)
    End Sub

    <Fact>
    Public Sub AddUserRefusesAnExistingIDAndSwitchesToTheNewUser()
        Dim f As MainForm = TestSupport.StartWithUser("u1")
        Dim messages As New List(Of Form)
        ' Every modal window opened on the way comes here: the add dialog, then its message box.
        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(f.BT_AddUser),
            Sub(dlg)
                Dim add As AddNewUser = TryCast(dlg, AddNewUser)
                If add Is Nothing Then
                    messages.Add(dlg)
                    TestSupport.CloseDialog(dlg)
                    Return
                End If
                add.TB_UserID.Text = "u1"
                TestSupport.ClickOn(add.PB_Save)
                Assert.True(add.Visible)
                add.TB_UserID.Text = "u2"
                TestSupport.ClickOn(add.PB_Save)
            End Sub)
        Assert.Single(messages)
        Assert.Equal(2, PublicFunction.getUserCount())
        Assert.Equal("u2", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal(2, f.CB_User.Items.Count)
    End Sub

    <Fact>
    Public Sub EachMenuPanelOpensItsScreen()
        Dim f As MainForm = TestSupport.StartWithUser()
        Dim expected() As Type = {GetType(UC_DownLoad), GetType(BGDataList), GetType(BGChartScatter), GetType(BGPrintReport),
                                  GetType(BPDataList), GetType(BPChart), GetType(BPPrintReport), GetType(UC_MeterSet),
                                  GetType(SoftwareSet), GetType(UserProfile), GetType(ThermoDataList), GetType(BPChart), GetType(BPPrintReport)}
        For n As Integer = 1 To 13
            MainForm.OpenPanel(n)
            Application.DoEvents()
            Assert.IsType(expected(n - 1), Assert.Single(f.Panel_Main.Controls.Cast(Of Control)))
            Assert.Equal(n, CInt(f.P_Panel))
        Next
    End Sub

    <Fact>
    Public Sub SwitchingUserLoadsThatUsersProfileAndSettings()
        Dim f As MainForm = TestSupport.StartWithUser("u1")
        TestSupport.AddUser("u2", New String(,) {{"GlucoseUnit", "2"}, {"Date_Format", "3"}})
        f.RefreshUserName()
        Assert.Equal(1, TestSupport.Settings.GlucoseUnit)
        f.CB_User.SelectedIndex = 1
        Application.DoEvents()
        Assert.Equal("u2", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal(2, TestSupport.Settings.GlucoseUnit)
        Assert.Equal("dd/MM/yyyy", MainForm.sDateFormat)
        Assert.Equal("Name of u2", f.lb_UserName.Text)
        f.CB_User.SelectedIndex = 0
        Assert.Equal("u1", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal(1, TestSupport.Settings.GlucoseUnit)
    End Sub

    <Fact>
    Public Sub DeleteUserRemovesTheProfileAndItsReadings()
        Dim f As MainForm = TestSupport.StartWithUser("u1")
        TestSupport.AddUser("u2", New String(,) {})
        f.RefreshCombo()
        Dim sUserNo2 As String = PublicFunction.getUserProfile_ALL().Select("UserID = 'u2'")(0)("UserNo").ToString
        Dim reading As DataRow = PublicFunction.findData_MResult(" where 1 = 0").NewRow
        For Each col As DataColumn In reading.Table.Columns
            reading(col) = 0
        Next
        reading("UserNo") = sUserNo2 : reading("MDate") = "2024/05/01" : reading("MTime") = "08:00" : reading("Note") = ""
        Assert.True(New GetDBData().Insert2DB(reading))

        TestSupport.AnswerDialogs(Sub() TestSupport.ClickOn(f.BT_DelUser),
            Sub(dlg)
                Dim del As DeleteUser = DirectCast(dlg, DeleteUser)
                Dim row As DataGridViewRow = del.gvUserID.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("UserID").Value.ToString = "u2")
                TestSupport.CallPrivate(del, "gvUserID_CellContentClick", del.gvUserID, New DataGridViewCellEventArgs(0, row.Index))
                TestSupport.ClickOn(del.PB_Delete)
                TestSupport.ClickOn(del.PB_Cancel)
            End Sub)
        Assert.Equal(1, PublicFunction.getUserCount())
        Assert.Equal(0, PublicFunction.findData_MResult(" where UserNo = " & sUserNo2).Rows.Count)
        Assert.Equal("u1", PublicFunction.dr_Now_UserProfile("UserID"))
        Assert.Equal(1, f.CB_User.Items.Count)
    End Sub
End Class
