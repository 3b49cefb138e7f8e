' Runs a step-by-step user control for downloading records from a meter. Step 1 shows the shared
' meter-selection panel. Pressing Next (step 2) reads the chosen connection, tests it and swaps in
' the count panel. Next again (step 4) downloads the chosen number of records and hands them to
' that panel to show and store. iStep holds the position: Next adds one, Back subtracts with
' remapping, and Step_function lays out panels and buttons and may change iStep itself. The
' PB_Next images also follow iStep.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient


Public Class UC_DownLoad 
#Region " Windows 表單設計工具產生的程式碼 "


    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Created anew after each successful connection test in step 2 and Nothing before that, so the
    ''' download step depends on step 2 having succeeded.
    ''' </summary>
    Dim download_step3 As UC_Download_Step3
    Dim iCOM_Port As Integer
    Dim bMultiUser As Boolean
#End Region

    ''' <summary>
    ''' One connection object is used by both the connection test and the download.
    ''' </summary>
    Dim PCL_Connect As New PCLinkLib_Connect

    Dim Tab1_uc_Step12 As UC_Step12


   
    ''' <summary>
    ''' Wizard position. Between clicks it rests at 1 or 3, because Step_function turns the passing
    ''' values 2, 4 and 5 into one of these.
    ''' </summary>
    Dim iStep As Integer = 1
#Region "Step2:TestPaper Type AND MeterType"
  
    Dim sMeterID As String = ""

#End Region
    Public Sub New(ByVal userID As String)
        InitializeComponent()
        ' The selection panel is built once and reused, so going back to step 1 re-adds this same
        ' instance with whatever it still holds.
        Tab1_uc_Step12 = New UC_Step12(UC_Step12.setMode.download)
        Tab1_uc_Step12.Dock = DockStyle.Fill
        panel1.Controls.Add(Tab1_uc_Step12)
        iStep = 1
    End Sub

    Private Sub UC_DownLoad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setToolTip()
    End Sub
    Private Sub setToolTip()
        toolTip1.SetToolTip(PB_Back, MainForm.Default.rm.GetString("Button_Back"))
        toolTip1.SetToolTip(PB_Next, MainForm.Default.rm.GetString("Button_Next"))
    End Sub
    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        ' From step 1 this leads into the connection test (2), and from step 3 into the download
        ' (4).
        iStep += 1
        Step_function(iStep)
    End Sub

    Private Sub PB_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Back.Click
        ' From step 3 the decrement gives 2, which is mapped on to 1 so the connection test is not
        ' rerun; 5 minus 1 gives 4, which also maps to 1.
        iStep -= 1
        If iStep = 4 Then
            iStep = 1
        ElseIf iStep = 2 Then
            iStep -= 1
        End If
        Step_function(iStep)
    End Sub
    
    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseDown
        Select Case iStep
            Case 1, 2
                PB_Next.Image = My.Resources.Resources.Button_Next_Enter
            Case 3
            Case 4
                PB_Next.Image = My.Resources.Resources.Button_Down_Enter
        End Select
    End Sub
    ''' <summary>
    ''' Hover images follow the step: Next artwork during selection (1, 2) and download artwork once
    ''' the count panel is shown.
    ''' </summary>
    Private Sub PB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter
        Select Case iStep
            Case 1, 2
                PB_Next.Image = My.Resources.Resources.Button_Next_Select
            Case 3
                PB_Next.Image = My.Resources.Resources.Button_Down_Select
            Case 4
            Case Else
                PB_Next.Image = My.Resources.Resources.Button_Down_Select
        End Select
    End Sub

    Private Sub PB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave
        Select Case iStep
            Case 1, 2
                PB_Next.Image = My.Resources.Resources.Button_Next
            Case 3, 4, 5
                PB_Next.Image = My.Resources.Resources.Button_Down

        End Select

    End Sub


    Private Sub PB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseUp
        Select Case iStep
            Case 2
                PB_Next.Image = My.Resources.Resources.Button_Next_Select
            Case 5
                PB_Next.Image = My.Resources.Resources.Button_Down_Select
            Case 1, 3, 4
                
         
        End Select

    End Sub

    Private Sub PB_Back_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back.MouseDown
        PB_Back.Image = My.Resources.Resources.Button_Back_Enter

    End Sub
    Private Sub PB_Back_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back.MouseEnter
        PB_Back.Image = My.Resources.Resources.Button_Back_Select


    End Sub

    Private Sub PB_Back_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back.MouseLeave
        PB_Back.Image = My.Resources.Resources.Button_Back

    End Sub


    Private Sub PB_Back_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back.MouseUp
        PB_Back.Image = My.Resources.Resources.Button_Back_Select


    End Sub


    Private Sub Step_function(ByVal [Step] As Integer)

        ' Stores the requested step first, because the branches below may change it again: case 2
        ' advances to 3, and cases 4 and 5 drop back to 3.
        iStep = [Step]
        If [Step] = 1 Then
            PB_Next.Image = My.Resources.Resources.Button_Next
            PB_Next.Visible = True
            PB_Next.Enabled = True
            PB_Back.Visible = False
            toolTip1.SetToolTip(PB_Next, MainForm.Default.rm.GetString("Button_Next"))
        ElseIf [Step] = 2 Then
        ElseIf [Step] = 3 Then
        ElseIf [Step] = 4 Then
            PB_Back.Visible = True
        End If

        Select Case [Step]
            Case 1
                ' Going back to selection only takes the step-3 panel off; it is disposed later,
                ' when the next successful connection replaces it.
                panel1.Controls.Remove(download_step3)
                panel1.Controls.Add(Tab1_uc_Step12)
            Case 2
                ' An iCOM_Port of -1 from the selection panel means there is no usable port, so
                ' the wizard resets to step 1 before the meter is contacted.
                Dim cci As UC_Step12.SelectMeterConnectInfo = Tab1_uc_Step12.getConnectInfo
                Me.sMeterID = cci.sMeterID
                iCOM_Port = cci.iCOM_Port
                If iCOM_Port = -1 Then
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                    Step_function(1)
                    Exit Sub
                End If
                bMultiUser = cci.bMultiUser

                ' The UI thread is blocked while the meter is contacted; TestConnectMeter sets the
                ' wait cursor for that time.
                Dim TestConnect As Boolean = TestConnectMeter(cci.bisCable)

                If TestConnect Then
                    ' The working connection settings are written to the current user profile only
                    ' after the test succeeds.
                    PublicFunction.update_Now_UserProfile_MeterConnectInfo(cci)

                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_ComOK"), MainForm.APP_Title)

                    ' A new step 3 panel is made on each successful connect, so the list and count
                    ' from an earlier meter are not carried over; the earlier one is disposed.
                    If download_step3 IsNot Nothing Then download_step3.Dispose()
                    download_step3 = New UC_Download_Step3()

                    panel1.Controls.Remove(Tab1_uc_Step12)
                    panel1.Controls.Add(download_step3)

                    download_step3.Dock = DockStyle.Fill
                    download_step3.UpdateCombox(sMeterID)
                    PB_Next.Image = My.Resources.Resources.Button_Down
                    PB_Back.Visible = True
                    PB_Next.Enabled = True
                    toolTip1.SetToolTip(PB_Next, MainForm.Default.rm.GetString("Download"))
                    ' Moves from 2 to 3 so that the next Next click gives 4, the download step.
                    iStep += 1
                Else
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                    Step_function(1)
                End If


            Case 4
                ' A count of 0 means nothing was chosen, so the wizard stays at 3 and no download
                ' is attempted.
                Dim iCount As Integer = download_step3.DownloadCount()
                If iCount = 0 Then MessageBox.Show(MainForm.Default.rm.GetString("Msg_NotEmpty"), MainForm.APP_Title) : iStep = 3 : Exit Sub

                ' On success, the nested call to step 5 resets iStep to 3 so another count can be
                ' downloaded. On failure, the decrement from 4 also gives 3.
                If Me.downloadfromMeter(iCount) Then
                    Step_function(5)
                Else
                    iStep -= 1
              
                End If
            Case 3
            Case 5
                iStep = 3 
        End Select
    End Sub

    Private Function downloadfromMeter(ByVal DataNum As Integer) As Boolean
        Dim DT As DataTable = Nothing
        Dim bResult As Boolean = False
        ' In multi-user mode the user number comes from the SUserNo setting through CByte, so it
        ' must be numeric text from 0 to 255 or the conversion throws; otherwise user 1 is used.
        If bMultiUser Then
            bResult = PCL_Connect.DownLoad(CByte(My.Settings.SUserNo), DataNum, DT)
        Else
            bResult = PCL_Connect.DownLoad(1, DataNum, DT)
        End If

        ' DT starts as Nothing and is shown only when DownLoad reports success; on failure
        ' ShowData gets Nothing and just clears the grid rows.
        If bResult Then
            Me.download_step3.ShowData(DT)
        Else
            Me.download_step3.ShowData(Nothing)
        End If
        Return bResult
    End Function

    Private Function TestConnectMeter(ByVal bIsCable As Boolean) As Boolean
        Dim OK As Boolean
        ' The wait cursor covers the blocking Connect2Meter call.
        Cursor = Cursors.WaitCursor
        OK = PCL_Connect.Connect2Meter(iCOM_Port, sMeterID, bIsCable)
        Cursor = Cursors.Default
        Return OK

    End Function
    
End Class
