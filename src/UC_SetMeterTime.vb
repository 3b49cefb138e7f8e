''' <summary>
''' A wizard-step control that lets the user choose between the system clock and a typed date and
''' time; getTime returns whichever choice is active. The Back and Next buttons hand control to the
''' owner through rtEvent_ButtonEvent, passing False and True. setMSG turns the step into a result
''' display by hiding the inputs and both buttons. reLoadUI brings them back, and reload resets both
''' pickers to the current moment. bIsShowMessageBox carries the Next callback's answer from the
''' Click handler to the MouseUp handler of the same press.
''' </summary>
Public Class UC_SetMeterTime
    ''' <summary>
    ''' Set from the owner's reply on Next. WinForms raises Click before MouseUp, so PB_Next_MouseUp
    ''' reads it during the same press and then clears it.
    ''' </summary>
    Private bIsShowMessageBox As Boolean
    Friend Delegate Function returnEvent(ByVal bIsNext As Boolean) As Boolean
    ''' <summary>
    ''' Left unassigned, both buttons do nothing but swap images. The owner's return value is kept
    ''' only for Next; Back discards it.
    ''' </summary>
    Friend rtEvent_ButtonEvent As returnEvent

    Private Sub UC_SetMeterTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tb_MSG.Text = MainForm.rm.GetString("UpdateMeterTime_Setting")
        RB_SysTime.Text = MainForm.rm.GetString("Time")
        RB_SetTime.Text = MainForm.rm.GetString("UpdateMeterTime_MySetting")
        Label3.Text = MainForm.rm.GetString("Date")
        Label4.Text = MainForm.rm.GetString("Time")

        setToolTip()
        ' The custom formats come from MainForm, so the pickers show dates and times in the same
        ' pattern as the rest of the program.
        DTP_Date.Format = DateTimePickerFormat.Custom
        DTP_Date.CustomFormat = MainForm.sDateFormat
        DTP_Time.Format = DateTimePickerFormat.Custom
        DTP_Time.CustomFormat = MainForm.sTimeFormat
    End Sub

    Private Sub setToolTip()
        TT_MeterSet.SetToolTip(PB_Back, MainForm.rm.GetString("Button_Back"))
        TT_MeterSet.SetToolTip(PB_Next, MainForm.rm.GetString("Button_Next"))
    End Sub

    Friend Function getTime() As Date
        If RB_SysTime.Checked Then
            ' The clock is read when getTime is called, not when the radio button was chosen, so a
            ' later call returns a later time.
            Return Date.Now
        Else
            ' Takes only the calendar date from DTP_Date and the hour, minute and second from
            ' DTP_Time, whatever the culture's calendar; milliseconds are dropped, so
            ' 09:07:30.500 becomes 09:07:30.
            Return New Date(DTP_Date.Value.Year, DTP_Date.Value.Month, DTP_Date.Value.Day, _
            DTP_Time.Value.Hour, DTP_Time.Value.Minute, DTP_Time.Value.Second)
        End If
    End Function

    ''' <summary>
    ''' This handler is wired to both radio buttons, so the pickers stay editable only while the
    ''' custom-time option is checked, whichever button changed.
    ''' </summary>
    Private Sub RB_SetTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_SetTime.CheckedChanged, RB_SysTime.CheckedChanged
        DTP_Date.Enabled = RB_SetTime.Checked
        DTP_Time.Enabled = RB_SetTime.Checked
    End Sub

    Friend Sub setMSG(sMessage As String, OK As Boolean)
        tb_MSG.Text = sMessage
        If OK Then
            tb_MSG.ForeColor = Color.Navy
        Else
            tb_MSG.ForeColor = Color.Red
        End If
        ' Hiding the input group, the step label and both buttons leaves only the message, so the
        ' user cannot move back or forward until reLoadUI runs.
        GroupBox3.Visible = False
        Label2.Visible = False
        PB_Back.Visible = False
        PB_Next.Visible = False
    End Sub

    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        Me.Focus()
        If rtEvent_ButtonEvent IsNot Nothing Then
            bIsShowMessageBox = rtEvent_ButtonEvent.Invoke(True)
        End If
    End Sub
    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseDown
        PB_Next.Image = My.Resources.Button_Next_Enter
    End Sub
    Private Sub PB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter
        PB_Next.Image = My.Resources.Button_Next_Select
    End Sub
    Private Sub PB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave
        PB_Next.Image = My.Resources.Button_Next
    End Sub
    Private Sub PB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseUp
        ' A True reply from the owner returns the button to its plain image. Otherwise it keeps
        ' the hover image, because the pointer is still over it.
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_Next.Image = My.Resources.Button_Next
        Else
            PB_Next.Image = My.Resources.Button_Next_Select
        End If
    End Sub
    Private Sub PB_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Back.Click
        If rtEvent_ButtonEvent IsNot Nothing Then rtEvent_ButtonEvent(False)
    End Sub
    Private Sub PB_Back_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back.MouseDown
        PB_Back.Image = My.Resources.Button_Back_Enter
    End Sub
    Private Sub PB_Back_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back.MouseEnter
        PB_Back.Image = My.Resources.Button_Back_Select
    End Sub
    Private Sub PB_Back_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back.MouseLeave
        PB_Back.Image = My.Resources.Button_Back
    End Sub
    Private Sub PB_Back_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back.MouseUp
        PB_Back.Image = My.Resources.Button_Back_Select
    End Sub
    ''' <summary>
    ''' Undoes setMSG and restores the default prompt text. It does not touch the pickers or the
    ''' radio choice.
    ''' </summary>
    Friend Sub reLoadUI()
        Label2.Text = "Step 3"
        tb_MSG.Text = MainForm.rm.GetString("UpdateMeterTime_Setting")
        tb_MSG.ForeColor = Color.Navy
        GroupBox3.Visible = True
        Label2.Visible = True
        PB_Back.Visible = True
        PB_Next.Visible = True
    End Sub

    Friend Sub reload()
        ' Only the hour, minute and second of DTP_Time are read by getTime, so its date part does
        ' not matter.
        DTP_Date.Value = Date.Now
        DTP_Time.Value = Date.Now
    End Sub
End Class
