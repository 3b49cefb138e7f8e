''' <summary>
''' Main window: the menu, the current user and the content area that OpenPanel fills.
''' Members reached through the type (MainForm.rm, MainForm.OpenPanel, My.Forms.MainForm.rm) are
''' Shared, and Default is the window that Main shows, so no second hidden MainForm is built.
''' </summary>
Public Class MainForm
    Public Shared rm As System.Resources.ResourceManager
    Public Shared ReadOnly APP_Title As String = Application.ProductName
    Public Shared sDateFormat As String = "yyyy/MM/dd"
    Public Shared ReadOnly sTimeFormat As String = "HH:mm"
    Public Shared ReadOnly OriginalCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Public Shared ReadOnly MSChart_color As Color() = {Color.Blue, Color.Green, Color.DarkOrange, Color.Red, Color.Purple}

    Private Shared _Default As MainForm
    Private bLoading As Boolean
    Public Property P_Panel As Main_Panel = Main_Panel.Result

    Public Shared ReadOnly Property [Default]() As MainForm
        Get
            Return _Default
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        _Default = Me
        ' The menu order on screen; each item opens the panel that MenuItem.Panel1_MouseClick gives it.
        For Each t As MenuItem.MenuItemType In New MenuItem.MenuItemType() {MenuItem.MenuItemType.DownLoadData, _
                MenuItem.MenuItemType.BGDataList, MenuItem.MenuItemType.BGChar, MenuItem.MenuItemType.BGReport, _
                MenuItem.MenuItemType.BPDataList, MenuItem.MenuItemType.BPChar, MenuItem.MenuItemType.BPReport, _
                MenuItem.MenuItemType.ThermoDataList, MenuItem.MenuItemType.ThermoChart, MenuItem.MenuItemType.ThermoReport, _
                MenuItem.MenuItemType.SetUserProfile, MenuItem.MenuItemType.SetMeter, MenuItem.MenuItemType.SetSoftware}
            Dim item As New MenuItem
            item.ItemType = t
            item.Margin = New Padding(0, 0, 0, 6)
            Panel_Menu.Controls.Add(item)
        Next
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = APP_Title
        dt_SoftSetting = getSoftwareSetting_ALL()
        dt_Lang = getLanguageName_ALL()
        dt_AllMeter = getMeterInfo_ALL()
        If getUserCount() <= 0 Then
            ' First run: a user must be made before anything else; AddNewUser then refreshes this window.
            setLocalResource(New GetDBData().getSoftwareSettingDefaultLang())
            Dim F As New AddNewUser(AddNewUser.FType.InitialApp)
            F.ShowDialog()
        Else
            RefreshCombo()
        End If
    End Sub

    ''' <summary>
    ''' Loads the string table of LanguageName row sLang, the culture it names and the user's date
    ''' format, then re-captions the window.
    ''' </summary>
    Public Shared Sub setLocalResource(ByVal sLang As String)
        rm = New System.Resources.ResourceManager("Teldalor." & New GetDBData().getLangResName(sLang), GetType(MainForm).Assembly)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(rm.GetString("Culture"))
        For Each row As DataRow In getSoftwareSettingSupportUnit(GetDBData.MeasureType.Date_Format).Rows
            If row("Value").ToString = My.Settings.DateFormat.ToString Then sDateFormat = row("Display").ToString.Replace("mm", "MM")
        Next
        If _Default Is Nothing Then Return
        With _Default
            .lb_User.Text = rm.GetString("Main_User")
            .BT_AddUser.Text = rm.GetString("Main_AddUser")
            .BT_DelUser.Text = rm.GetString("Main_DelUser")
            For Each item As MenuItem In .Panel_Menu.Controls
                item.LabelStr = rm.GetString("Menu_" & item.ItemType.ToString)
                item.ClearImage()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Puts screen n (a Main_Panel value, as MenuItem.Panel1_MouseClick gives it) in the content area.
    ''' </summary>
    Public Shared Sub OpenPanel(ByVal n As Integer)
        Dim sUserID As String = dr_Now_UserProfile("UserID").ToString
        Dim uc As Control = Nothing
        Select Case n
            Case Main_Panel.DownLoad : uc = New UC_DownLoad(sUserID)
            Case Main_Panel.Result : uc = New BGDataList()
            Case Main_Panel.BGChart : uc = New BGChartScatter()
            Case Main_Panel.BGReport : uc = New BGPrintReport()
            Case Main_Panel.BPResult : uc = New BPDataList()
            Case Main_Panel.BPChart : uc = New BPChart(ParasType.BP)
            Case Main_Panel.BPReport : uc = New BPPrintReport(ParasType.BP)
            Case Main_Panel.SetMeter : uc = New UC_MeterSet(sUserID)
            Case Main_Panel.SetSoftware : uc = New SoftwareSet()
            Case Main_Panel.UserProfile : uc = New UserProfile()
            Case Main_Panel.ThermoResult : uc = New ThermoDataList()
            Case Main_Panel.ThermoChart : uc = New BPChart(ParasType.IRT)
            Case Main_Panel.ThermoReport : uc = New BPPrintReport(ParasType.IRT)
            Case Else : Return
        End Select
        With _Default.Panel_Main
            For Each old As Control In .Controls.Cast(Of Control).ToList
                old.Dispose()
            Next
            .Controls.Add(uc)
        End With
        _Default.P_Panel = CType(n, Main_Panel)
    End Sub

    ''' <summary>
    ''' Refreshes the user picker after the user list changed, selects the last chosen user (or
    ''' the first one) and re-opens the current panel.
    ''' </summary>
    Public Sub RefreshCombo()
        RefreshUserName()
        Dim iIndex As Integer = 0
        For i As Integer = 0 To dt_ALL_UserProfile.Rows.Count - 1
            If dt_ALL_UserProfile.Rows(i)("UserID").ToString = My.Settings.SUserID Then iIndex = i
        Next
        If dt_ALL_UserProfile.Rows.Count = 0 Then Return
        CB_User.SelectedIndex = iIndex
        changeUser(dt_ALL_UserProfile.Rows(iIndex)("UserNo").ToString)
    End Sub

    ''' <summary>
    ''' Re-reads the user list into the picker and the shown name, keeping the current user.
    ''' </summary>
    Public Sub RefreshUserName()
        bLoading = True
        dt_ALL_UserProfile = getUserProfile_ALL()
        CB_User.DataSource = dt_ALL_UserProfile
        CB_User.DisplayMember = "UserID"
        CB_User.ValueMember = "UserNo"
        If dr_Now_UserProfile IsNot Nothing Then
            update_Now_UserProfile(dr_Now_UserProfile("UserNo").ToString)
            CB_User.SelectedValue = dr_Now_UserProfile("UserNo")
            lb_UserName.Text = dr_Now_UserProfile("UserName").ToString
        End If
        bLoading = False
    End Sub

    ''' <summary>
    ''' Makes UserNo the current user: its profile, its settings copied into My.Settings, its
    ''' language, then the open panel is rebuilt for it.
    ''' </summary>
    Private Sub changeUser(ByVal sUserNo As String)
        If Not update_Now_UserProfile(sUserNo) Then Return
        Dim dr As DataRow = dr_Now_UserProfile
        With My.Settings
            .SUserID = dr("UserID").ToString
            .SLang = CInt(dr("LanguageNo"))
            .DateFormat = CInt(dr("Date_Format"))
            .SMeter = CInt(dr("MeterNo"))
            .SUserNo = CInt(dr("MeterUserNo"))
            .SConWay = dr("ConWay").ToString
            .SCom = CInt(dr("MeterComPort"))
            .GlucoseUnit = CInt(dr("GlucoseUnit"))
            .KetoneUnit = CInt(dr("KetoneUnit"))
            .CHOLUnit = CInt(dr("CHOLUnit"))
            .UAUnit = CInt(dr("UAUnit"))
            .LactateUnit = CInt(dr("LactateUnit"))
            .HbUnit = CInt(dr("HbUnit"))
            .HCTUnit = CInt(dr("HCTUnit"))
            .SBPUnit = CInt(dr("BPUnit"))
            .SThermoUnit = CInt(dr("IRTUnit"))
            .SHeightUnit = CInt(dr("HeightUnit"))
            .SWeightUnit = CInt(dr("WeightUnit"))
        End With
        lb_UserName.Text = dr("UserName").ToString
        setLocalResource(My.Settings.SLang.ToString)
        OpenPanel(P_Panel)
    End Sub

    Private Sub CB_User_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_User.SelectedIndexChanged
        If bLoading OrElse CB_User.SelectedValue Is Nothing Then Return
        changeUser(CB_User.SelectedValue.ToString)
    End Sub

    Private Sub BT_AddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_AddUser.Click
        Dim F As New AddNewUser(AddNewUser.FType.AddUser)
        F.ShowDialog()
    End Sub

    Private Sub BT_DelUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_DelUser.Click
        Dim F As New DeleteUser()
        F.ShowDialog()
    End Sub

    Private Sub PB_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Close.Click
        Me.Close()
    End Sub

    Private Sub PB_Min_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Min.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
End Class

''' <summary>
''' The screens of the content area, numbered as MainForm.OpenPanel takes them.
''' </summary>
Public Enum Main_Panel
    DownLoad = 1
    Result = 2
    BGChart = 3
    BGReport = 4
    BPResult = 5
    BPChart = 6
    BPReport = 7
    SetMeter = 8
    SetSoftware = 9
    UserProfile = 10
    ThermoResult = 11
    ThermoChart = 12
    ThermoReport = 13
End Enum
