' Second wizard step that embeds a UC_Meter picker and records the meter and connection it reports
' through two events. Next is shown only when the chosen meter passes the check for the current
' mode. The constructor fixes the mode and lays out the picker and the error label. getConnectInfo
' later packs the recorded fields into a SelectMeterConnectInfo.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class UC_Step12
    Inherits UserControl
    Private bIsShowMessageBox As Boolean

    Private Meter_AutoNo As String
    Private MeterID As String
    Private MultiUser As Boolean
    Private iCOM_Port As Integer

    ''' <summary>
    ''' Returned by getConnectInfo; iMeterUserNo comes from the SUserNo setting, not from the
    ''' picker.
    ''' </summary>
    Structure SelectMeterConnectInfo
        Dim sMeter_AutoNo As String
        Dim sMeterID As String
        Dim bisCable As Boolean
        Dim iCOM_Port As Integer
        Dim bMultiUser As Boolean
        Dim iMeterUserNo As Integer
    End Structure

    Private uc_Meter As UC_Meter
    Public Enum setMode
        setMeterTime = 0  'USE THIS FOR UPDATA METER TIME
        clearMeterRecord = 1  'USE THISFOR CLEAR METER DATA
        download = 2
        softsetting = 3
    End Enum

    Private currentMode As setMode

    Friend Delegate Function returnEvent(bIsNext As Boolean) As Boolean
    Friend rtEvent_ButtonEvent As returnEvent

    Public Sub New(MODE As setMode)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        currentMode = MODE

        ' Add any initialization after the InitializeComponent() call.
        If MODE = setMode.setMeterTime OrElse MODE = setMode.clearMeterRecord Then
            ' The picker gets Navy for the two meter-setting modes and White otherwise; the mode
            ' is passed on unchanged.
            uc_Meter = New UC_Meter(False, Color.Navy, MODE)
        Else
            uc_Meter = New UC_Meter(False, Color.White, MODE)
        End If

        AddHandler uc_Meter.rtEvent_MeterID, AddressOf SelectMeter
        AddHandler uc_Meter.rtEvent_CONNECT, AddressOf SelectMeterConnect

        ' The picker sits 15 px left of Lab_Step2 and 2 px below its bottom edge. Its fixed
        ' 360x200 size must be set first, because label_err's position and width are derived from
        ' it.
        uc_Meter.Location = New Point(Lab_Step2.Location.X - 15, Lab_Step2.Location.Y + Lab_Step2.Size.Height + 2)
        uc_Meter.Size = New Size(360, 200)
        panel1.Controls.Add(uc_Meter)

        label_err.Location = New Point(uc_Meter.Location.X, uc_Meter.Location.Y + uc_Meter.Size.Height + 5)
        ' The label is 20 px narrower than the picker, and its height fills the rest of panel1
        ' less 10 px, measured using its current height: panel height 400, Y 255 and height 20
        ' give 400-275-10 = 115.
        label_err.Size = New Size(uc_Meter.Size.Width - 20, panel1.Size.Height - (label_err.Location.Y + label_err.Size.Height) - 10)

        ' In download mode Next is hidden and disabled here, and SelectMeter never shows it again.
        If currentMode = setMode.download Then
            PictureBox1.BackColor = Color.FromArgb(255, 255, 192)
            Label_Step2.ForeColor = Color.FromArgb(255, 255, 192)
            Label_Step1.ForeColor = Color.FromArgb(255, 255, 192)
            Lab_Step2.ForeColor = Color.White
            Lab_Step1.ForeColor = Color.White
            PB_Next.Visible = False
            PB_Next.Enabled = False
        Else
            PB_Next.Enabled = True
            PB_Next.Visible = True
        End If

    End Sub

    Private Sub UC_Step12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lab_Step1.Text = MainForm.rm.GetString("DownLoad_Step1_Text")
        Lab_Step2.Text = MainForm.rm.GetString("DownLoad_Step2_Text")

        setToolTip()
    End Sub

    Private Sub setToolTip()
        toolTip1.SetToolTip(Me.PB_Next, MainForm.rm.GetString("Button_Next"))
    End Sub

    ''' <summary>
    ''' Stays False until the picker raises rtEvent_CONNECT.
    ''' </summary>
    Dim bisCable As Boolean
    Private Sub SelectMeterConnect(isCable As Boolean, iComPort As Integer)
        bisCable = isCable
        iCOM_Port = iComPort
    End Sub

    Private Sub SelectMeter(Meter_ID As String, Multi_User As Boolean, Meter_Auto_No As String)
        Meter_AutoNo = Meter_Auto_No
        MeterID = Meter_ID
        MultiUser = Multi_User

        ' Next is shown only if the meter supports the mode's operation; both failing branches
        ' show the same UpdateMeterTime message.
        If currentMode = setMode.setMeterTime Then
            If PublicFunction.IfOfferUpdateTime(MeterID) = True Then

                label_err.Text = ""
                label_err.Visible = False
                PB_Next.Visible = True
            Else
                label_err.Text = MainForm.rm.GetString("UpdateMeterTime")
                label_err.Visible = True
                PB_Next.Visible = False
            End If
        ElseIf currentMode = setMode.clearMeterRecord Then
            If PublicFunction.IfOfferClearData(MeterID) = True Then

                label_err.Text = ""
                label_err.Visible = False
                PB_Next.Visible = True
            Else
                label_err.Text = MainForm.rm.GetString("UpdateMeterTime")
                label_err.Visible = True
                PB_Next.Visible = False
            End If
        ElseIf currentMode = setMode.download Then

        End If

    End Sub

    Friend Function getConnectInfo() As SelectMeterConnectInfo
        ' A non-cable connection with port 0 becomes -1. The field itself changes, so later calls
        ' also return -1. With bisCable True, port 0 stays 0. Before any picker event, the strings
        ' are Nothing.
        If bisCable = False AndAlso iCOM_Port = 0 Then iCOM_Port = -1

        getConnectInfo.sMeter_AutoNo = Meter_AutoNo
        getConnectInfo.sMeterID = MeterID
        getConnectInfo.bisCable = bisCable
        getConnectInfo.iCOM_Port = iCOM_Port
        getConnectInfo.bMultiUser = MultiUser
        getConnectInfo.iMeterUserNo = My.Settings.SUserNo
    End Function

#Region "下一步"
    Private Sub PB_Next_Click(sender As Object, e As EventArgs) Handles PB_Next.Click
        ' Click precedes MouseUp in WinForms, so this stored result decides the image
        ' PB_Next_MouseUp sets for the same press.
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

End Class
