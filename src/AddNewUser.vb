''' <summary>
''' Adds a user profile with the software's default language and units. InitialApp is the first
''' run (or the last user was deleted): it cannot be left until a user exists.
''' </summary>
Public Class AddNewUser
    Public Enum FType
        InitialApp
        AddUser
    End Enum
    Private mType As FType
    Private bSaved As Boolean = False

    Public Sub New(ByVal Type As FType)
        InitializeComponent()
        mType = Type
    End Sub

    Private Sub AddNewUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = MainForm.APP_Title
        lb_Title.Text = MainForm.rm.GetString("AddUser_Title")
        lb_UserID.Text = MainForm.rm.GetString("AddUser_UserID")
        lb_UserName.Text = MainForm.rm.GetString("AddUser_UserName")
        ' Only the AddUser mode offers Cancel; in InitialApp the FormClosing handler refuses any
        ' close before a successful save.
        PB_Cancel.Visible = (mType = FType.AddUser)
    End Sub

    Private Sub PB_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        Dim sUserID As String = TB_UserID.Text.Trim
        ' The profile table is re-read on every click, so the MAX_User check counts the users
        ' stored now, not when the form opened.
        dt_ALL_UserProfile = getUserProfile_ALL()
        If sUserID = String.Empty Then
            MessageBox.Show(MainForm.rm.GetString("AddUser_IDEmpty"), MainForm.APP_Title)
        ElseIf dt_ALL_UserProfile.Rows.Count >= MAX_User Then
            MessageBox.Show(MainForm.rm.GetString("AddUser_MaxUser"), MainForm.APP_Title)
        ElseIf checkUserIDExist(sUserID, True) Then
            MessageBox.Show(MainForm.rm.GetString("AddUser_IDExist"), MainForm.APP_Title)
        Else
            Dim GDBD As New GetDBData
            ' A Name/Value table, one row per profile column, is the shape addUserProfile takes;
            ' the eleven unit rows take their defaults by index 0 to 10.
            Dim dt As New DataTable
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("Value", GetType(String))
            dt.Rows.Add(New String() {"UserID", sUserID})
            dt.Rows.Add(New String() {"UserName", TB_UserName.Text.Trim})
            dt.Rows.Add(New String() {"LanguageNo", GDBD.getSoftwareSettingDefaultLang()})
            ' Unit columns in the order of the SoftwareSetting Default_*Unit types 0 to 10.
            Dim sUnitColumn() As String = {"GlucoseUnit", "KetoneUnit", "CHOLUnit", "UAUnit", "LactateUnit", "HbUnit", "HCTUnit", "BPUnit", "IRTUnit", "HeightUnit", "WeightUnit"}
            For i As Integer = 0 To sUnitColumn.Length - 1
                dt.Rows.Add(New String() {sUnitColumn(i), GDBD.getSoftwareSettingDefaultUnit(i)})
            Next
            If addUserProfile(dt) Then
                ' Set before Me.Close, so FormClosing lets an InitialApp form close.
                bSaved = True
                ' RefreshCombo selects the row whose UserID matches this setting, so the new user
                ' becomes the current one.
                My.Settings.SUserID = sUserID
                Me.Close()
                ' The form is closed by now; the main window re-reads the user list, picks the new
                ' user and rebuilds its open panel for it.
                MainForm.Default.RefreshCombo()
            End If
        End If
    End Sub

    Private Sub PB_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub

    Private Sub AddNewUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mType = FType.InitialApp AndAlso Not bSaved Then e.Cancel = True
    End Sub
End Class
