' A dialog for editing the note of one measurement result chosen in a grid. The constructor copies
' the row's key, date, time, value and note into fields. Load shows these values, sets tooltips,
' rounds the window corners and focuses the note box. Save sends the key and the edited note to
' PublicFunction.UpdateMResult, reports the result and closes. Picture boxes swap images on mouse
' events to act as buttons, and the form can be dragged by its surface.
Imports System.Data.sqlite
Imports Teldalor.MainForm

Public Class ThermoResultEditForm

    ''' <summary>
    ''' Key of the edited record, taken from the row's Tag and passed to UpdateMResult on save.
    ''' </summary>
    Dim AutoNo As String = String.Empty
    Dim sDateTime, sValue1, sNote As String

    ''' <summary>
    ''' The row's Tag and the MR_Date, MR_Time, MR_Value1 and MR_Note cells must not be Nothing, or
    ''' ToString throws before the form is shown.
    ''' </summary>
    Public Sub New(ByVal GridData As DataGridViewRow)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        AutoNo = GridData.Tag.ToString
        sDateTime = GridData.Cells("MR_Date").Value.ToString + " " + GridData.Cells("MR_Time").Value.ToString
        sValue1 = GridData.Cells("MR_Value1").Value.ToString
        sNote = GridData.Cells("MR_Note").Value.ToString

    End Sub

    Private Sub ThermoResultEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MainForm.APP_Title

        lb_hDateTime.Text = MainForm.Default.rm.GetString("Date") + "/" + MainForm.Default.rm.GetString("Time")
        ' The header takes its unit text from the current SThermoUnit setting, while the value
        ' beside it is shown exactly as the cell held it.
        lb_hValue.Text = MainForm.Default.rm.GetString("DownLoad_DataGridView_Value") & "(" & PublicFunction.getUnitString(My.Settings.Default.SThermoUnit) & ")"
        lb_DateTime.Text = sDateTime
        lb_Value.Text = sValue1
        TB_Note.Text = sNote
        setToolTip()
        ' The region is built from the size at this moment, so a later resize keeps the old
        ' outline.
        adjustForm()
        TB_Note.Focus()

    End Sub

    Private Sub adjustForm()
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        Dim lx As Single = 0
        Dim ly As Single = 0
        Dim lw, lh, wd, hd As Single
        Dim lr As System.Drawing.Region

        With Me.Size
            lw = .Width
            lh = .Height
        End With
        wd = 20
        hd = 20
        ' Four 20-by-20 arcs at the corners, running clockwise from top-left, give a rounded
        ' rectangle with corner radius 10. For a 300x200 form they sit at (0,0), (280,0),
        ' (280,180) and (0,180).
        gp.AddArc(lx, ly, wd, hd, 180, 90)
        gp.AddArc(lw - wd, ly, wd, hd, 270, 90)
        gp.AddArc(lw - wd, lh - hd, wd, hd, 0, 90)
        gp.AddArc(lx, lh - hd, wd, hd, 90, 90)
        gp.CloseAllFigures()
        lr = New Region(gp)
        Me.Region = lr
        gp.Dispose()
    End Sub

    Private Sub setToolTip()
        TT_ThermoResultEditForm.SetToolTip(PB_Cancel, MainForm.Default.rm.GetString("Button_Cancel"))
        TT_ThermoResultEditForm.SetToolTip(PB_Save, MainForm.Default.rm.GetString("Save"))
    End Sub

    Private Sub BGResultFormCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


#Region "Cancel"
    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover shows the Select image, pressing shows Enter, releasing returns to Select and leaving
    ''' restores the plain image.
    ''' </summary>
    Private Sub PB_Cancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        PB_Cancel.Image = My.Resources.Button_Cancel_Select
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        PB_Cancel.Image = My.Resources.Button_Cancel_Enter
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        PB_Cancel.Image = My.Resources.Button_Cancel_Select
    End Sub


    Private Sub PB_Cancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        PB_Cancel.Image = My.Resources.Button_Cancel
    End Sub

#End Region

#Region "Form Mouse Move"

    Private mouse_offset As Point

    Private Sub ThermoResultEditForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Stores the negated click point in client coordinates so the move handler can add it to
        ' the cursor's screen position.
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    Private Sub ThermoResultEditForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The grabbed point stays under the cursor. For a grab at (30,10) with the cursor at
            ' (530,410), Location becomes (500,400).
            Dim mousePos As Point = MousePosition
            mousePos.Offset(mouse_offset.X, mouse_offset.Y)
            Location = mousePos
        End If
    End Sub

#End Region


#Region "PB_Save"
    Private Sub PB_Save_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.MouseEnter
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseDown
        PB_Save.Image = My.Resources.Button_Save_Enter
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseUp
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.MouseLeave
        PB_Save.Image = My.Resources.Button_Save
    End Sub

    Private Sub PB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.Click

        Dim bexecute As Boolean = False

        bexecute = PublicFunction.UpdateMResult(AutoNo, TB_Note.Text)

        If bexecute = True Then
            MsgBox("OK!", MsgBoxStyle.OkOnly, MainForm.APP_Title)
        Else
            MsgBox("Something Error!", MsgBoxStyle.OkOnly, MainForm.APP_Title)
        End If

        ' Closes after either message, so the edited text is lost when the save fails.
        Me.Close()

    End Sub
#End Region


End Class
