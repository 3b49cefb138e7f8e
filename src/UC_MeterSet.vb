''' <summary>
''' Runs two step-by-step wizards on two tabs: the first tab clears a meter's records and the second
''' sets the meter's clock. Every child control reports forward or back presses through ButtonEvent,
''' which moves iStep and calls Step_function to show that step on the selected tab. Step 1 shows a
''' meter picker. Step 2 reads the picker's connection info, tests the link through the shared
''' PCL_Connect and, on success, swaps in the action control. Step 3 runs the clear or time-set on
''' that same connection using the port, ID and multi-user flag stored in step 2, so step 2 must
''' succeed before step 3 can work.
''' </summary>
Public Class UC_MeterSet

    ''' <summary>
    ''' One connection object serves both tabs, so the link opened by Connect2Meter in step 2 is the
    ''' one ClearRecord or setTime uses in step 3.
    ''' </summary>
    Dim PCL_Connect As New PCLinkLib_Connect
    ''' <summary>
    ''' Current wizard step, where 1 is the picker. ButtonEvent changes it by one with no bounds,
    ''' and Step_function handles only 1, 2 and 3, so any other value changes no controls.
    ''' </summary>
    Dim iStep As Integer = 1
    ''' <summary>
    ''' Reports back to the child control that pressed the button whether an error box was shown.
    ''' </summary>
    Dim bIsShowMessageBox As Boolean
    Dim sMeterID As String = ""
    Dim iCOM_Port As Integer
    Dim bMultiUser As Boolean

    Dim Tab1_uc_Step12 As UC_Step12
    Dim Tab2_uc_Step12 As UC_Step12
    Dim Tab2_setMeterTime As UC_SetMeterTime
    Dim Tab1_clearMeter As UC_ClearMeterRecord

    ''' <summary>
    ''' Each tab's picker and action control is created once here; Step_function only removes and
    ''' re-adds these same instances.
    ''' </summary>
    Public Sub New(ByVal userID As String)
        InitializeComponent()
        '初始化 元件
        '================================================================

        'Tab1  'Clear Meter
        Tab1_uc_Step12 = New UC_Step12(UC_Step12.setMode.clearMeterRecord)
        Tab1_uc_Step12.Dock = DockStyle.Fill
        ' All four child controls share this callback, so every next or back press, on either tab,
        ' goes through ButtonEvent.
        Tab1_uc_Step12.rtEvent_ButtonEvent = AddressOf ButtonEvent
        TabPage1.Controls.Add(Tab1_uc_Step12)

        'Tab2 'setMeterTime
        Tab2_uc_Step12 = New UC_Step12(UC_Step12.setMode.setMeterTime)
        Tab2_uc_Step12.Dock = DockStyle.Fill
        Tab2_uc_Step12.rtEvent_ButtonEvent = AddressOf ButtonEvent
        TabPage2.Controls.Add(Tab2_uc_Step12)
        ' This control is not placed on TabPage2 yet; step 2 adds it after a successful connection
        ' test.
        Tab2_setMeterTime = New UC_SetMeterTime()
        Tab2_setMeterTime.rtEvent_ButtonEvent = AddressOf ButtonEvent

        Tab1_clearMeter = New UC_ClearMeterRecord()
        Tab1_clearMeter.rtEvent_ButtonEvent = AddressOf ButtonEvent

        '================================================================
        iStep = 1

    End Sub

    Private Sub UC_MeterSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TabPage1.Text = My.Forms.MainForm.rm.GetString("MeterSet_ClearData")
        TabPage2.Text = My.Forms.MainForm.rm.GetString("MeterSet_SetTime")
    End Sub

    ''' <summary>
    ''' A True argument moves forward and False moves back. For example, pressing forward at step 2
    ''' makes iStep 3, and Step_function(3) then runs the clear or time-set.
    ''' </summary>
    Private Function ButtonEvent(ByVal bAdd As Boolean) As Boolean

        If bAdd Then
            iStep += 1
        Else
            iStep -= 1
        End If

        ' Cleared before every step so that only a failure in this step is reported.
        bIsShowMessageBox = False
        Step_function(iStep)
        Return bIsShowMessageBox
    End Function

    Private Sub TabPage1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Zero-sized clip rectangles are skipped because a LinearGradientBrush cannot be built
        ' from an empty rectangle.
        If e.ClipRectangle.Height <> 0 Then
            If e.ClipRectangle.Width <> 0 Then

                Dim myLinearGradientBrush As _
                   New System.Drawing.Drawing2D.LinearGradientBrush _
                   (e.ClipRectangle, System.Drawing.Color.White, _
                    System.Drawing.Color.SteelBlue, _
                    System.Drawing.Drawing2D.LinearGradientMode.Vertical)

                e.Graphics.FillRectangle(myLinearGradientBrush, e.ClipRectangle)
                myLinearGradientBrush.Dispose()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing tabs restarts the newly selected tab's wizard at step 1.
    ''' </summary>
    Private Sub tabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        iStep = 1
        Step_function(iStep)
    End Sub

    Private Sub Step_function(ByVal [Step] As Integer)
        ' Storing the step here means the recursive Step_function(1) calls on failure also reset
        ' iStep to 1.
        iStep = [Step]
        ' Index 0 is the clear tab; any other index is treated as the time tab.
        If tabControl1.SelectedIndex = 0 Then 'Clear Meter
            Select Case [Step]
                Case 1  '選機種
                    '==============================================================================
                    TabPage1.Controls.Clear()
                    TabPage1.Controls.Add(Tab1_uc_Step12)

                    '==============================================================================
                Case 2
                    '輸入血壓計資訊

                    '==============================================================================
                    Dim MeterConnectInfo As UC_Step12.SelectMeterConnectInfo = Tab1_uc_Step12.getConnectInfo
                    sMeterID = MeterConnectInfo.sMeterID
                    iCOM_Port = MeterConnectInfo.iCOM_Port
                    ' A port of -1 means no usable port was chosen, so the wizard goes back to
                    ' step 1 without trying to connect.
                    If iCOM_Port = -1 Then
                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                        Step_function(1)
                        bIsShowMessageBox = True
                        Exit Sub
                    End If
                    bMultiUser = MeterConnectInfo.bMultiUser


                    ' The test uses the sMeterID and iCOM_Port fields just set above, so they must
                    ' be assigned first.
                    Dim bResult As Boolean = TestConnectMeter(MeterConnectInfo.bisCable)
                    If bResult Then
                        'update My PC 
                        PublicFunction.update_Now_UserProfile_MeterConnectInfo(MeterConnectInfo)

                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComOK"), MainForm.APP_Title)
                        '==============================================================================
                        TabPage1.Controls.Remove(Tab1_uc_Step12)

                        ' The action control is refreshed before it is shown, so it never displays
                        ' a previous run's state.
                        Tab1_clearMeter.reLoadUI()
                        TabPage1.Controls.Add(Tab1_clearMeter)

                        Tab1_clearMeter.Dock = DockStyle.Fill
                        '==============================================================================
                    Else
                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                        bIsShowMessageBox = True
                        Step_function(1)
                    End If
                Case 3
                    Dim result As DialogResult
                    result = MessageBox.Show(My.Forms.MainForm.rm.GetString("ClearData_Comfirm"), MainForm.APP_Title, MessageBoxButtons.YesNo)
                    If result = DialogResult.Yes Then
                        ' MeterClear passes the bMultiUser value stored in step 2. The outcome is
                        ' shown on the action control, and iStep stays at 3.
                        If MeterClear() Then
                            Tab1_clearMeter.setMessage(My.Forms.MainForm.rm.GetString("ClearData_Finish_Title"), True)
                        Else
                            Tab1_clearMeter.setMessage(My.Forms.MainForm.rm.GetString("Msg_ClearMeterData"), False)
                        End If
                    Else
                        ' After a "No" answer, iStep goes back to 2, so the next forward press
                        ' lands on 3 again and asks once more, while back returns to the picker.
                        iStep = 2
                    End If
            End Select
        Else  'Set Meter time
            Select Case [Step]
                Case 1  '選機種
                    '==============================================================================
                    TabPage2.Controls.Clear()
                    TabPage2.Controls.Add(Tab2_uc_Step12)
                    ' Returning to the picker also resets the time control, so a later step 2
                    ' starts from fresh values.
                    Tab2_setMeterTime.reload()

                    '==============================================================================
                Case 2
                    '輸入血壓計資訊

                    '==============================================================================
                    Dim MeterConnectInfo As UC_Step12.SelectMeterConnectInfo = Tab2_uc_Step12.getConnectInfo
                    sMeterID = MeterConnectInfo.sMeterID
                    iCOM_Port = MeterConnectInfo.iCOM_Port
                    If iCOM_Port = -1 Then
                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                        bIsShowMessageBox = True
                        Step_function(1)
                        Exit Sub
                    End If
                    bMultiUser = MeterConnectInfo.bMultiUser

                    Dim bResult As Boolean = TestConnectMeter(MeterConnectInfo.bisCable)
                    If bResult Then
                        'update My PC 
                        PublicFunction.update_Now_UserProfile_MeterConnectInfo(MeterConnectInfo)

                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComOK"), MainForm.APP_Title)
                        '==============================================================================
                        TabPage2.Controls.Remove(Tab2_uc_Step12)

                        Tab2_setMeterTime.reLoadUI()
                        TabPage2.Controls.Add(Tab2_setMeterTime)

                        Tab2_setMeterTime.Dock = DockStyle.Fill
                        '==============================================================================
                    Else
                        MessageBox.Show(My.Forms.MainForm.rm.GetString("Msg_ComError"), MainForm.APP_Title)
                        bIsShowMessageBox = True
                        Step_function(1)
                    End If
                Case 3
                    ' The time chosen on the control is written to the meter in one call, and the
                    ' result text reports success or failure.
                    Dim bResult As Boolean = setMeterTime(Tab2_setMeterTime.getTime)
                    If bResult Then
                        Tab2_setMeterTime.setMSG(My.Forms.MainForm.rm.GetString("UpdateMeterTime_Finish"), True)
                    Else
                        Tab2_setMeterTime.setMSG(My.Forms.MainForm.rm.GetString("Msg_SetMeterDate"), False)
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' A wait cursor is shown while the blocking connection attempt runs and restored once it
    ''' returns.
    ''' </summary>
    Private Function TestConnectMeter(ByVal bIsCable As Boolean) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Dim bResult As Boolean = PCL_Connect.Connect2Meter(iCOM_Port, sMeterID, bIsCable)
        Me.Cursor = Cursors.Default
        Return bResult
    End Function

    ''' <summary>
    ''' Like setMeterTime, this relies on the connection PCL_Connect opened in step 2.
    ''' </summary>
    Private Function MeterClear() As Boolean
        Dim bResult As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        bResult = PCL_Connect.ClearRecord(bMultiUser)
        Me.Cursor = Cursors.Default
        Return bResult
    End Function

    Private Function setMeterTime(ByVal dateTime As Date) As Boolean
        Dim bResult As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        bResult = PCL_Connect.setTime(dateTime)
        Me.Cursor = Cursors.Default
        Return bResult
    End Function

End Class
