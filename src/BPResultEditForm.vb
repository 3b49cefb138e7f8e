' Shows one measurement row (date/time, systolic, diastolic, pulse) read-only in a rounded-corner
' dialog and lets the user edit only its note. The constructor copies the row's cells and its Tag
' key into private fields, and Load pushes them into labels and the note box. Save sends the key
' and the note text to PublicFunction.UpdateMResult and closes the form. Pressing the left mouse
' button on the form background and dragging moves the window. The picture-box buttons swap images
' to show hover and pressed states.
Imports System.Drawing.Drawing2D
Public Class BPResultEditForm
    Private sDateTime As String
    Private sValue1 As String
    Private sValue2 As String
    Private sValue3 As String
    Private sNote As String
    ''' <summary>
    ''' Set on MouseDown as the negated click position and added to the cursor position in
    ''' MouseMove, so the grabbed point stays under the pointer.
    ''' </summary>
    Private mouse_offset As Point
    ''' <summary>
    ''' 用在OK時，更新資料庫中的資料
    ''' </summary>
    Private AutoNo As String = String.Empty

    ''' <summary>
    ''' The row's Tag must be non-null, or ToString throws here. Every named cell must exist in the
    ''' row's grid.
    ''' </summary>
    Public Sub New(ByVal GridData As DataGridViewRow)

        ' 這層呼叫是設計工具所需的。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        AutoNo = GridData.Tag.ToString
        ' Date and time are joined with one space for the single label, e.g. "2020/01/02 08:30".
        sDateTime = GridData.Cells("MR_Date").Value.ToString + " " + GridData.Cells("MR_Time").Value.ToString
        sValue1 = GridData.Cells("MR_Value1").Value.ToString
        sValue2 = GridData.Cells("MR_Value2").Value.ToString
        sValue3 = GridData.Cells("MR_Value3").Value.ToString
        sNote = GridData.Cells("MR_Note").Value.ToString
    End Sub

    Private Sub BPResultEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MainForm.APP_Title

        lb_hDateTime.Text = MainForm.rm.GetString("Date") + "/" + MainForm.rm.GetString("Time")
        lb_hSys.Text = MainForm.rm.GetString("DataGridView_Sys")
        lb_hDia.Text = MainForm.rm.GetString("DataGridView_Dia")
        lb_hPulse.Text = MainForm.rm.GetString("Pulse")

        lb_DateTime.Text = sDateTime
        lb_Sys.Text = sValue1
        lb_Dia.Text = sValue2
        lb_Pulse.Text = sValue3

        TB_Note.Text = sNote

        setToolTip()
        ' Reads Me.Size, so it runs in Load after the designer has sized the form.
        adjustForm()

        TB_Note.Focus()
    End Sub

    ''' <summary>
    ''' Each corner arc has a 20×20 bounding box, giving a 10-pixel radius. For a 300×200 form, the
    ''' top-right arc starts at x = 280 and the bottom arcs at y = 180.
    ''' </summary>
    Private Sub adjustForm()
        Dim path As New GraphicsPath()

        Dim x1 As Single = 0.0F
        Dim y1 As Single = 0.0F
        Dim x2 As Single = Me.Size.Width
        Dim y2 As Single = Me.Size.Height
        Dim Arc_x As Single = 20.0F
        Dim Arc_y As Single = 20.0F
        ' Left Top Arc
        path.AddArc(x1, y1, Arc_x, Arc_y, 180, 90)
        ' Right Top Arc
        path.AddArc(x2 - Arc_x, y1, Arc_x, Arc_y, 270, 90)
        ' Right Bottom Arc
        path.AddArc(x2 - Arc_x, y2 - Arc_y, Arc_x, Arc_y, 0, 90)
        ' Left Bottom Arc
        path.AddArc(x1, y2 - Arc_y, Arc_x, Arc_y, 90, 90)
        ' Joins the four arcs with straight edges into one closed outline.
        path.CloseAllFigures()
        Dim myRegion As New Region(path)
        Me.Region = myRegion
        path.Dispose()
    End Sub

    ''' <summary>
    ''' 設定ToolTip的字
    ''' </summary>
    Private Sub setToolTip()
        TT_BPResultEditForm.SetToolTip(PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
        TT_BPResultEditForm.SetToolTip(PB_Save, MainForm.rm.GetString("Save"))
    End Sub

    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        PB_Cancel.Image = My.Resources.Button_Cancel_Select
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        PB_Cancel.Image = My.Resources.Button_Cancel_Enter
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        PB_Cancel.Image = My.Resources.Button_Cancel_Select
    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        PB_Cancel.Image = My.Resources.Button_Cancel
    End Sub


    ''' <summary>
    ''' 按下的一剎那
    ''' </summary>
    Private Sub BPResultEditForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' A click at (15, 8) stores (-15, -8).
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    ''' <summary>
    ''' 用mouse_offset位移座標
    ''' </summary>
    Private Sub BPResultEditForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Only a left-button drag moves the form. With the cursor at screen (415, 308) the form
        ' moves to (400, 300).
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim cursorPoint As Point = Control.MousePosition
            cursorPoint.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = cursorPoint
        End If
    End Sub

    Private Sub PB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        '結果，成功與否
        Dim result As Boolean = False
        ' Only the note is written back. The displayed values are labels and cannot be changed
        ' here.
        result = PublicFunction.UpdateMResult(AutoNo, TB_Note.Text)
        If result = True Then
            MessageBox.Show(MainForm.rm.GetString("SoftwareSet_SaveOK"), MainForm.APP_Title)
        Else
            MessageBox.Show(MainForm.rm.GetString("SoftwareSet_SaveFail"), MainForm.APP_Title)
        End If
        ' The form closes after both success and failure, so a failed edit is not kept for retry.
        Me.Close()
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseDown
        ' Pressed image. MouseUp restores the hover image, and MouseLeave restores the normal one.
        PB_Save.Image = My.Resources.Button_Save_Enter
    End Sub

    Private Sub PB_Save_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseEnter
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseUp
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseLeave
        PB_Save.Image = My.Resources.Button_Save
    End Sub
End Class
