''' <summary>
''' Shows the third step of the clear-data flow as a localized message with Back and Next picture
''' buttons, and passes each click to the host's rtEvent_ButtonEvent delegate. setMessage replaces
''' the prompt with a result message and hides the buttons, and reLoadUI puts them back, so the host
''' calls reLoadUI before reusing the control.
''' </summary>
Public Class UC_ClearMeterRecord

    ''' <summary>
    ''' The argument is True for Next and False for Back; for Next the returned Boolean decides the
    ''' button image on release.
    ''' </summary>
    Friend Delegate Function returnEvent(bIsNext As Boolean) As Boolean
    Friend rtEvent_ButtonEvent As returnEvent

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub UC_ClearMeterRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lb_MSG.ForeColor = Color.Navy
        lb_MSG.Text = MainForm.rm.GetString("ClearData_Step3")
        setToolTip()

    End Sub

    Private Sub setToolTip()
        TT_MeterSet.SetToolTip(Me.PB_Back, MainForm.rm.GetString("Button_Back"))
        TT_MeterSet.SetToolTip(Me.PB_Next, MainForm.rm.GetString("Button_Next"))
    End Sub

    ''' <summary>
    ''' OK picks Navy for success and Red for failure; the title and both buttons stay hidden until
    ''' reLoadUI runs.
    ''' </summary>
    Friend Sub setMessage(sMessage As String, OK As Boolean)
        lb_MSG.Text = sMessage
        If OK Then
            lb_MSG.ForeColor = Color.Navy
        Else
            lb_MSG.ForeColor = Color.Red
        End If
        lb_Title.Visible = False
        PB_Next.Visible = False
        PB_Back.Visible = False
    End Sub

    ''' <summary>
    ''' Set in PB_Next_Click. WinForms raises Click before MouseUp, so PB_Next_MouseUp reads the
    ''' value from the same press and then clears it.
    ''' </summary>
    Private bIsShowMessageBox As Boolean
#Region "下一步"
    Private Sub PB_Next_Click(sender As Object, e As EventArgs) Handles PB_Next.Click
        If rtEvent_ButtonEvent IsNot Nothing Then bIsShowMessageBox = rtEvent_ButtonEvent(True)
    End Sub
    Private Sub PB_Next_MouseDown(sender As Object, e As MouseEventArgs) Handles PB_Next.MouseDown
        PB_Next.Image = My.Resources.Button_Next_Enter
    End Sub
    Private Sub PB_Next_MouseEnter(sender As Object, e As EventArgs) Handles PB_Next.MouseEnter
        PB_Next.Image = My.Resources.Button_Next_Select
    End Sub
    Private Sub PB_Next_MouseLeave(sender As Object, e As EventArgs) Handles PB_Next.MouseLeave
        PB_Next.Image = My.Resources.Button_Next
    End Sub
    Private Sub PB_Next_MouseUp(sender As Object, e As MouseEventArgs) Handles PB_Next.MouseUp
        If bIsShowMessageBox = True Then
            bIsShowMessageBox = False
            PB_Next.Image = My.Resources.Button_Next
        Else
            PB_Next.Image = My.Resources.Button_Next_Select
        End If
    End Sub
#End Region
#Region "上一步"
    Private Sub PB_Back_Click(sender As Object, e As EventArgs) Handles PB_Back.Click
        ' The delegate's result is ignored here, so Back always returns to its hover image on
        ' release.
        If rtEvent_ButtonEvent IsNot Nothing Then rtEvent_ButtonEvent(False)
    End Sub
    Private Sub PB_Back_MouseDown(sender As Object, e As MouseEventArgs) Handles PB_Back.MouseDown
        PB_Back.Image = My.Resources.Button_Back_Enter
    End Sub
    Private Sub PB_Back_MouseEnter(sender As Object, e As EventArgs) Handles PB_Back.MouseEnter
        PB_Back.Image = My.Resources.Button_Back_Select
    End Sub
    Private Sub PB_Back_MouseLeave(sender As Object, e As EventArgs) Handles PB_Back.MouseLeave
        PB_Back.Image = My.Resources.Button_Back
    End Sub
    Private Sub PB_Back_MouseUp(sender As Object, e As MouseEventArgs) Handles PB_Back.MouseUp
        PB_Back.Image = My.Resources.Button_Back_Select
    End Sub
#End Region

    ''' <summary>
    ''' Undoes setMessage by restoring the Step3 title, the Navy prompt and both buttons.
    ''' </summary>
    Friend Sub reLoadUI()
        lb_Title.Text = "Step3"
        lb_MSG.Text = MainForm.rm.GetString("ClearData_Step3")
        lb_MSG.ForeColor = Color.Navy
        lb_Title.Visible = True
        PB_Next.Visible = True
        PB_Back.Visible = True
    End Sub

End Class
