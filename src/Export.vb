''' <summary>
''' 匯出檔案視窗
''' </summary>
Public Class Export
    ''' <summary>
    ''' Timestamped base name without an extension, set on load and reused as the default name in
    ''' the save dialog.
    ''' </summary>
    Private sFileName As String
    Sub New()
        InitializeComponent()
        ' The label text comes from MainForm's shared resource manager, so it follows the loaded
        ' language.
        Me.l_Path.Text = MainForm.rm.GetString("Export_FileName")
    End Sub

    Private Sub Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        setToolTip()
        Dim getDatetime As Date = DateTime.Now
        ' Every non-digit is removed from the formatted date and time, so a time of 09:05:07
        ' becomes 090507; this keeps separators such as slashes and colons out of the file name.
        Me.sFileName = "ExportFile_" + System.Text.RegularExpressions.Regex.Replace(getDatetime.ToString(MainForm.sDateFormat), "[^0-9]", "") + System.Text.RegularExpressions.Regex.Replace(getDatetime.ToString(MainForm.sTimeFormat), "[^0-9]", "")
        ' The suggested path is the user's Personal folder plus the base name with .csv, and it
        ' shows until the user picks another path.
        Me.tb_Path.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\" + Me.sFileName + ".csv"
        ' The corners are cut from the form's size at load time, so a later resize does not update
        ' the outline.
        adjustForm()
    End Sub

    ''' <summary>
    ''' Form四個邊改成圓角
    ''' </summary>
    Private Sub adjustForm()
        Dim gp As New Drawing2D.GraphicsPath
        Dim X As Single = 0
        Dim Y As Single = 0
        Dim W As Single = Me.Size.Width
        Dim H As Single = Me.Size.Height
        Dim R As Single = 20
        Dim D As Single = 20
        ' Each corner arc uses a 20×20 box (radius 10), and the arcs are added clockwise from the
        ' top-left.
        gp.AddArc(X, Y, D, R, 180, 90)
        gp.AddArc(W - D, Y, D, R, 270, 90)
        gp.AddArc(W - D, H - R, D, R, 0, 90)
        gp.AddArc(X, H - R, D, R, 90, 90)
        gp.CloseAllFigures()
        Dim rg As New Drawing.Region(gp)
        Me.Region = rg
        gp.Dispose()
    End Sub

    ''' <summary>
    ''' 設定tooltip
    ''' </summary>
    Private Sub setToolTip()
        tt_Export.SetToolTip(PB_Next, MainForm.rm.GetString("Button_OK"))
        tt_Export.SetToolTip(PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
    End Sub

    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        ' Cancel empties the path box and sets DialogResult, which ends the modal dialog with
        ' Cancel.
        tb_Path.Text = String.Empty
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The picture buttons swap images by pointer state: Enter while pressed, Select while hovered,
    ''' and the plain image after the pointer leaves.
    ''' </summary>
    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseDown
        Me.PB_Next.Image = My.Resources.Resources.Button_Next_Enter
    End Sub

    Private Sub PB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter
        Me.PB_Next.Image = My.Resources.Resources.Button_Next_Select
    End Sub

    Private Sub PB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave
        Me.PB_Next.Image = My.Resources.Resources.Button_Next
    End Sub

    Private Sub PB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseUp
        ' On release the pointer is still over the button, so it returns to the hover image.
        Me.PB_Next.Image = My.Resources.Resources.Button_Next_Select
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        Me.PB_Cancel.Image = My.Resources.Resources.Button_Cancel_Enter
    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        Me.PB_Cancel.Image = My.Resources.Resources.Button_Cancel_Select
    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        Me.PB_Cancel.Image = My.Resources.Resources.Button_Cancel
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        Me.PB_Cancel.Image = My.Resources.Resources.Button_Cancel_Select
    End Sub

    Private Sub tb_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_Path.Click
        Me.sfd_FileName.Filter = "text file (*.txt)|*.txt|csv file (*.csv)|*.csv"
        ' FilterIndex counts from 1, so 2 selects the csv entry.
        Me.sfd_FileName.FilterIndex = 2  ' 選單縮選，以.csv格式為預設顯示
        ' The dialog opens in the program's folder, not the Documents folder of the suggested
        ' path, and RestoreDirectory sets the working directory back once it closes.
        Me.sfd_FileName.InitialDirectory = Application.StartupPath ' 設定固定路徑
        Me.sfd_FileName.DefaultExt = "csv" ' 設定存檔預設副檔名
        Me.sfd_FileName.AddExtension = True
        Me.sfd_FileName.RestoreDirectory = True
        ' Only the bare name is given; AddExtension with DefaultExt appends the extension when the
        ' user types none.
        Me.sfd_FileName.FileName = Me.sFileName  '顯示存檔的名稱
        '*******只記得檔名, 不記得資料夾-解法-*******
        Me.sfd_FileName.SupportMultiDottedExtensions = False
        '*******只記得檔名, 不記得資料夾-解法-*******
        Dim rel As DialogResult = Me.sfd_FileName.ShowDialog
        ' Any result other than OK leaves the earlier path in the box.
        If (rel = DialogResult.OK) Then
            Me.tb_Path.Text = Me.sfd_FileName.FileName
        End If

    End Sub

    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        ' OK ends the dialog as soon as it is clicked, and the path in the box is not checked
        ' here.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
