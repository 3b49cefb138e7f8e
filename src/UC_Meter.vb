' Lets the user pick a meter model, a user slot for multi-user models, and a wired or wireless
' link with its COM port, then hands these choices back to the host. On load it fills the meter
' list and preselects the model and link saved in dr_Now_UserProfile. Changing the meter raises
' rtEvent_MeterID, and changing the link or port raises rtEvent_CONNECT. Before saving, the host
' calls checkUIbySave, then getParameter, which turns the selections into Name/Value rows. Layout
' is computed in code: UI_setup places every row, and showUserNo and showComPort later hide or
' shift rows.
Imports System.Text.RegularExpressions


Public Class UC_Meter
    ''' <summary>
    ''' Set by CB_Meter_SelectedIndexChanged when the chosen model's UserNo is above 1. getParameter
    ''' reads it to choose between the user list and a fixed '0'.
    ''' </summary>
    Private bMultiUser As Boolean   '是否為多人使用的機器(血壓機)
    Private ShowPicture As Boolean
    Private bShowUserNo As Boolean
    ''' <summary>
    ''' Filled on Load. CB_Meter_SelectedIndexChanged finds the selected model's row here by
    ''' MeterName, so it must be filled before CB_Meter gets a selection.
    ''' </summary>
    Private DT_MeterInfo As DataTable
    Friend Delegate Sub returnMeterEvent(ByVal MeterID As String, ByVal bMultiUser As Boolean, ByVal Meter_AutoNo As String)
    ''' <summary>
    ''' bIsCable is True with port 0 for a wired link, and False with the parsed port number for a
    ''' wireless one.
    ''' </summary>
    Friend Delegate Sub returnConnectEvent(ByVal bIsCable As Boolean, ByVal iCOM As Integer)
    Friend Event rtEvent_MeterID As returnMeterEvent
    Friend Event rtEvent_CONNECT As returnConnectEvent
    Private UC_Mode As UC_Step12.setMode

    ''' <summary>
    ''' Only download mode shows the user-number row. The text colour is applied to the four row
    ''' labels.
    ''' </summary>
    Public Sub New(ByVal bShowPicture As Boolean, ByVal textColor As Color, ByVal MODE As UC_Step12.setMode)
        InitializeComponent()
        ShowPicture = bShowPicture
        UC_Mode = MODE
        If MODE = UC_Step12.setMode.download Then
            bShowUserNo = True
        Else
            bShowUserNo = False
        End If
        Me.Label3.ForeColor = textColor
        l_UserNo.ForeColor = textColor
        lbConway.ForeColor = textColor
        lb_comport.ForeColor = textColor
    End Sub
    ''' <summary>
    ''' The group box fills the control with a 2-pixel margin. The picture is square, its side the
    ''' group box width less 10. Labels stack 33 pixels apart, and each combo sits 155 pixels to the
    ''' right of its label. For example, a 200x400 control gives a 196x396 box, a 186x186 picture at
    ''' (5,12), and the meter label at (3,208).
    ''' </summary>
    Private Sub UI_setup(ByVal ShowPicture As Boolean)
        GroupBox1.Location = New Point(2, 2)
        GroupBox1.Size = New Size(Me.Size.Width - 4, Me.Size.Height - 4)

        PB_MeterPicture.Location = New Point(5, 12)  '調整圖片位置
        PB_MeterPicture.Size = New Size(GroupBox1.Size.Width - 10, GroupBox1.Size.Width - 10) '調整圖片大小
        PB_MeterPicture.Visible = ShowPicture
        If ShowPicture = False Then
            label3.Location = New Point(PB_MeterPicture.Location.X, PB_MeterPicture.Location.Y + 20)
        Else
            label3.Location = New Point(PB_MeterPicture.Location.X - 2, PB_MeterPicture.Location.Y + PB_MeterPicture.Size.Height + 10)
        End If

        '=================================================
        l_UserNo.Location = New Point(label3.Location.X, label3.Location.Y + 33)

        lbConway.Location = New Point(l_UserNo.Location.X, l_UserNo.Location.Y + 33)
        lb_comport.Location = New Point(lbConway.Location.X, lbConway.Location.Y + 33)

        CB_Meter.Location = New Point(Label3.Location.X + 155, Label3.Location.Y)
        cb_UserNo.Location = New Point(l_UserNo.Location.X + 155, l_UserNo.Location.Y)

        cb_Conway.Location = New Point(lbConway.Location.X + 155, lbConway.Location.Y)
        cb_comport.Location = New Point(lb_comport.Location.X + 155, lb_comport.Location.Y)
    End Sub
    ''' <summary>
    ''' When the row is hidden, the link and port rows move up into its slot so no gap is left. The
    ''' group box height is then cut to end 32 pixels below the port label. Positions are taken from
    ''' UI_setup, so this must run after it.
    ''' </summary>
    Private Sub showUserNo(ByVal bShow As Boolean)
        l_UserNo.Visible = bShow
        cb_UserNo.Visible = bShow
        cb_UserNo.Enabled = bShow

        If Not bShow Then
            '隱藏userno
            cb_Conway.Location = New Point(CB_Meter.Location.X, CB_Meter.Location.Y + 33)
            cb_comport.Location = New Point(cb_Conway.Location.X, cb_Conway.Location.Y + 33)

            lbConway.Location = New Point(label3.Location.X, label3.Location.Y + 33)
            lb_comport.Location = New Point(lbConway.Location.X, lbConway.Location.Y + 33)
        Else
            'show userno
            cb_Conway.Location = New Point(cb_UserNo.Location.X, cb_UserNo.Location.Y + 33)
            cb_comport.Location = New Point(cb_Conway.Location.X, cb_Conway.Location.Y + 33)

            lbConway.Location = New Point(l_UserNo.Location.X, l_UserNo.Location.Y + 33)
            lb_comport.Location = New Point(lbConway.Location.X, lbConway.Location.Y + 33)
        End If

        GroupBox1.Size = New Size(GroupBox1.Size.Width, lb_comport.Location.Y + lb_comport.Size.Height + 32)
    End Sub

    Private Sub UC_Meter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Layout runs first because setting CB_Meter.SelectedIndex below fires
        ' CB_Meter_SelectedIndexChanged, which calls showUserNo on these positions.
        UI_setup(ShowPicture)

        label3.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
        l_UserNo.Text = MainForm.rm.GetString("UserNo")

        DT_MeterInfo = getMeterInfo_ALL()
        Dim iMeterIndex As Integer = 0
        Dim iCount As Integer = 0
        ' There is one AutoNo per meter row, in the same order as the CB_Meter items, so a combo
        ' index maps to its AutoNo. The array is kept in CB_Meter.Tag for getParameter.
        Dim strMeterAutoNo(DT_MeterInfo.Rows.Count - 1) As String
        For Each row As DataRow In DT_MeterInfo.Rows
            strMeterAutoNo(iCount) = row("AutoNo").ToString() '機型仰番陣列(依順序對機器圖片)
            CB_Meter.Items.Add(row("MeterName").ToString())
            ' The saved MeterNo is matched against AutoNo. If nothing matches, the first model
            ' stays selected.
            If row("AutoNo").ToString.Equals(dr_Now_UserProfile("MeterNo").ToString()) Then
                iMeterIndex = iCount
            End If
            iCount += 1
        Next
        CB_Meter.Tag = strMeterAutoNo
        ' Assigning the index fires CB_Meter_SelectedIndexChanged, so rtEvent_MeterID is already
        ' raised during load.
        CB_Meter.SelectedIndex = iMeterIndex


        '------------------------------ 連線方式切換區 ----------------------------------
        Dim ModeDataTable As New DataTable
        ModeDataTable.Columns.Add("Display", GetType(String))
        ModeDataTable.Columns.Add("Value", GetType(Integer))
        cb_Conway.DataSource = Nothing
        cb_Conway.Items.Clear()
        lb_comport.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
        lbConway.Text = MainForm.rm.GetString("Conway")

        lbConway.Visible = True
        cb_Conway.Visible = True

        ' With a ConWayShow of 1, only wired is offered and the whole link row is hidden. A value
        ' of 2 offers only wireless. Any other value lists both, wired first.
        If Convert.ToInt32(dt_SoftSetting.Rows(0)("ConWayShow").ToString) = 1 Then  '只顯示"有線"
            lbConway.Visible = False
            cb_Conway.Visible = False
            Dim tmpRow As DataRow = ModeDataTable.NewRow
            tmpRow("Display") = MainForm.rm.GetString("Conway_Wired")
            tmpRow("Value") = 1
            ModeDataTable.Rows.Add(tmpRow)
        ElseIf Convert.ToInt32(dt_SoftSetting.Rows(0)("ConWayShow").ToString) = 2 Then '只顯示"無線"
            Dim tmpRow As DataRow = ModeDataTable.NewRow
            tmpRow("Display") = MainForm.rm.GetString("Conway_Wireless")
            tmpRow("Value") = 2
            ModeDataTable.Rows.Add(tmpRow)
        Else
            '連線選項都顯示
            Dim tmpRow As DataRow = ModeDataTable.NewRow
            tmpRow("Display") = MainForm.rm.GetString("Conway_Wired")
            tmpRow("Value") = 1
            ModeDataTable.Rows.Add(tmpRow)

            Dim tmpRow2 As DataRow = ModeDataTable.NewRow
            tmpRow2("Display") = MainForm.rm.GetString("Conway_Wireless")
            tmpRow2("Value") = 2
            ModeDataTable.Rows.Add(tmpRow2)
        End If

        cb_Conway.DataSource = ModeDataTable
        cb_Conway.DisplayMember = "Display"
        cb_Conway.ValueMember = "Value"

        ' A saved ConWay of "1" means wireless. Selecting value 2 runs
        ' cb_Conway_SelectedIndexChanged, which also fills and shows the port list.
        If dr_Now_UserProfile("ConWay").ToString() = "1" Then '無線連結
            cb_Conway.SelectedValue = 2
            LoadLocalComPort(Convert.ToInt32(dr_Now_UserProfile("MeterComPort")))
        Else '有線連結
            cb_Conway.SelectedValue = 1
        End If
        PB_MeterPicture.BackgroundImageLayout = ImageLayout.Stretch
    End Sub
    ''' <summary>
    ''' Builds the port list from the serial port names, keeping only their digits. iSavedPort is
    ''' preselected only if a port with that number exists; otherwise the first row added is chosen.
    ''' The Value column is a string, so selections are set with strings.
    ''' </summary>
    Private Sub LoadLocalComPort(ByVal iSavedPort As Integer)
        cb_comport.DataSource = Nothing
        cb_comport.Items.Clear()
        Dim PortDataTable As New DataTable
        PortDataTable.Columns.Add("Display", GetType(String))
        PortDataTable.Columns.Add("Value", GetType(String))
        Dim comports As String() = System.IO.Ports.SerialPort.GetPortNames() '取得所有可用com port
        Dim iDefaultComPort As Integer = 0
        For Each s As String In comports
            ' For example, "COM12" becomes "12".
            Dim sPortNumber As String = Regex.Replace(s, "[^0-9]", "") '取得comport編號
            If sPortNumber = iSavedPort.ToString Then
                iDefaultComPort = iSavedPort
            End If
            Dim tmpRow As DataRow = PortDataTable.NewRow
            tmpRow("Display") = "COM" & sPortNumber
            tmpRow("Value") = sPortNumber
            PortDataTable.Rows.Add(tmpRow)
        Next

        ' The view sorts Value as text, so "10" comes before "2". Rows(0) in the fallback below is
        ' still the first port in GetPortNames order.
        PortDataTable.DefaultView.Sort = "Value ASC"

        ' The single placeholder row carries value -1. getParameter recognises it by its display
        ' text.
        If comports.Length <= 0 Then '當找不到任何com port
            Dim tmpRow2 As DataRow = PortDataTable.NewRow
            tmpRow2("Display") = MainForm.rm.GetString("ComPort_Non") '沒有可用設備
            tmpRow2("Value") = -1 ' value = -1
            PortDataTable.Rows.Add(tmpRow2)
        End If

        cb_comport.DataSource = PortDataTable
        cb_comport.DisplayMember = "Display"
        cb_comport.ValueMember = "Value"
        If iDefaultComPort <> 0 Then
            cb_comport.SelectedValue = iDefaultComPort.ToString
        Else
            If PortDataTable.Rows.Count >= 1 Then cb_comport.SelectedValue = PortDataTable.Rows(0)("Value").ToString
        End If
    End Sub
    '-----------------發出com port及有線無線--------------
    Private Sub cb_comport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_comport.SelectedIndexChanged
        Try
            ' A parse failure is swallowed, for example while SelectedValue is Nothing during
            ' rebinding. The placeholder row raises port -1.
            RaiseEvent rtEvent_CONNECT(False, Integer.Parse(cb_comport.SelectedValue.ToString))
        Catch
        End Try
    End Sub

    '-----------------改變有線無線時通知-------------------------------
    Private Sub cb_Conway_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_Conway.SelectedIndexChanged
        ' The row's value tells the link: 2 is wireless, whether one or both choices are listed.
        If cb_Conway.SelectedIndex >= 0 AndAlso CType(cb_Conway.SelectedItem, DataRowView)("Value").Equals(2) Then
            ' The port list is reloaded each time wireless is chosen, so the set of ports is
            ' re-read and the saved port is preselected again.
            LoadLocalComPort(Convert.ToInt32(dr_Now_UserProfile("MeterComPort")))
            If cb_comport.SelectedValue IsNot Nothing Then
                RaiseEvent rtEvent_CONNECT(False, Integer.Parse(cb_comport.SelectedValue.ToString))
            End If
            showComPort(True)
        Else
            ' Wired reports port 0. Hiding the port row also makes checkUIbySave skip the port
            ' check.
            RaiseEvent rtEvent_CONNECT(True, 0)
            showComPort(False)
        End If
    End Sub
    Private Sub cb_Conway_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_Conway.SelectionChangeCommitted
    End Sub
    Private Sub showComPort(ByVal bShow As Boolean)
        lb_comport.Visible = bShow
        cb_comport.Visible = bShow
    End Sub
    Private Sub CB_Meter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_Meter.SelectedIndexChanged
        ' The row is found by the displayed name, and the first match wins.
        Dim dr As DataRow = Nothing
        For Each y As DataRow In DT_MeterInfo.Rows
            If y("MeterName").ToString.Equals(CB_Meter.Text) Then
                dr = y
                Exit For  '找出選取的MeterName,並取得UserNo(機型均秉承同樣序號)
            End If
        Next

        Dim iUserNo As Integer = 0
        ' For example, a UserNo of "2" builds the entries "User 1" and "User 2" with values 1 and
        ' 2.
        iUserNo = Convert.ToInt16(dr("UserNo").ToString())  '設備可紀錄使用人數

        bMultiUser = False
        If iUserNo > 1 Then
            bMultiUser = True '使用同一台設備的多位使用者 (血壓機)
            ' The list is filled even when its row is hidden, because getParameter reads
            ' cb_UserNo.SelectedIndex for any multi-user model.
            If bShowUserNo Then
                showUserNo(True) ' show
            Else
                showUserNo(False) ' 不顯示
            End If
            cb_UserNo.DataSource = Nothing
            Dim userNoDataTable As New DataTable
            userNoDataTable.Columns.Add("Name", GetType(String))
            userNoDataTable.Columns.Add("Value", GetType(Integer))
            For i As Integer = 1 To iUserNo
                Dim tmpRow As DataRow = userNoDataTable.NewRow
                tmpRow("Name") = MainForm.rm.GetString("User") & " " & i
                tmpRow("Value") = i
                userNoDataTable.Rows.Add(tmpRow)
            Next
            cb_UserNo.DataSource = userNoDataTable
            cb_UserNo.DisplayMember = "Name"
            cb_UserNo.ValueMember = "Value"
            ' Restores the last user the user committed. Setting it here does not fire
            ' SelectionChangeCommitted, so the saved value is not overwritten.
            cb_UserNo.SelectedValue = My.Settings.SUserNo '記憶選擇的userno
        Else
            showUserNo(False)  '不顯示使用者選單
        End If

        Try
            ' The path is relative to the working directory, for example image\<MeterName>.jpg.
            ' The picture of the meter chosen before is disposed first.
            If PB_MeterPicture.Image IsNot Nothing Then PB_MeterPicture.Image.Dispose()
            PB_MeterPicture.Image = Image.FromFile("image\" & dr("MeterName").ToString() & ".jpg")
        Catch ex As Exception
            PB_MeterPicture.Image = Nothing '找不到圖片時
            ' With no picture, the box shows a light steel blue background instead.
            PB_MeterPicture.BackColor = Color.LightSteelBlue
        End Try

        ' Raised after the user list and picture are updated, with the row's MeterID and AutoNo.
        RaiseEvent rtEvent_MeterID(dr("MeterID").ToString(), bMultiUser, dr("AutoNo").ToString)
    End Sub
    '=================Step 12 onStep儲存時檢查是否有選取連線目錄
    Friend Function checkUIbySave() As Integer
        ' Returns 1 when no link is selected, 2 when the port row is visible but has no selection,
        ' and 0 otherwise.
        If cb_Conway.SelectedIndex = -1 Then Return 1
        If cb_comport.Visible Then
            If cb_comport.SelectedValue Is Nothing Then
                Return 2
            End If
        End If
        Return 0
    End Function

    Friend Function getParameter() As DataTable
        ' Returns rows for MeterNo, MeterUserNo, ConWay and MeterComPort, or Nothing after a
        ' message when wireless has only the placeholder port. For example, model index 2, a
        ' second user and wireless COM3 give the AutoNo at index 2, '2', '1' and 3.
        Dim ReturnDataTable As New DataTable
        ReturnDataTable.Columns.Add("Name", GetType(String))
        ReturnDataTable.Columns.Add("Value", GetType(String))
        Dim strMeterAutoNo() As String = CB_Meter.Tag
        ReturnDataTable.Rows.Add("MeterNo", strMeterAutoNo(CB_Meter.SelectedIndex))
        If bMultiUser Then
            ' The user number is the list position plus one, which equals the Value column because
            ' the list is built from 1 upward in order.
            ReturnDataTable.Rows.Add("MeterUserNo", "'" & (cb_UserNo.SelectedIndex + 1).ToString & "'")
        Else
            ReturnDataTable.Rows.Add("MeterUserNo", "'0'") '單人使用的machine
        End If

        ' The bound value less one is saved: wired (1) as 0 and wireless (2) as 1, and a saved "1"
        ' is read back as wireless on load.
        ReturnDataTable.Rows.Add("ConWay", "'" & (Convert.ToInt32(cb_Conway.SelectedValue) - 1).ToString & "'") '0:有線連結(線材) 1:無線連結
        If Convert.ToInt32(cb_Conway.SelectedValue) = 1 Then
            ReturnDataTable.Rows.Add("MeterComPort", "0")
        Else
            ' The placeholder row is detected by comparing its text with the same resource string
            ' used to build it.
            If cb_comport.Text = MainForm.rm.GetString("ComPort_Non") Then
                MessageBox.Show(MainForm.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                Return Nothing
            Else
                If cb_comport.SelectedValue Is Nothing Then
                    ReturnDataTable.Rows.Add("MeterComPort", "0")
                Else
                    ' The number is taken from the displayed text, so "COM7" is stored as 7.
                    ' Unlike the other values, it is not wrapped in quotes.
                    ReturnDataTable.Rows.Add("MeterComPort", Regex.Replace(cb_comport.Text, "[^0-9]", ""))
                End If
            End If
        End If
        Return ReturnDataTable
    End Function

    '改變user時同時儲存到setting內,作為預設
    Private Sub cb_UserNo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_UserNo.SelectionChangeCommitted
        ' Only a user's own change reaches this handler, so the stored default follows the user's
        ' last choice.
        My.Settings.SUserNo = Convert.ToInt32(cb_UserNo.SelectedValue.ToString)
    End Sub

End Class
