''' <summary>
''' Shows every user profile in a grid with a leading check-box column and deletes the ticked users.
''' Ticks are tracked in myCheck by each row's hidden UserNO rather than by row position, so they
''' survive sorting; gvUserID_Sorted copies them back into the cells. Delete removes each ticked
''' user's results and profile and reloads the grid through ShowUserID, which clears all ticks. It
''' then either refreshes the main form or, when no users remain, opens AddNewUser in InitialApp
''' mode and closes. Load runs ShowUserID while FirstTime is still True, so the check column is
''' added exactly once.
''' </summary>
Public Class DeleteUser
    Dim i As Integer
    ''' <summary>
    ''' True only for the first ShowUserID call; later reloads rebind the grid but keep the inserted
    ''' Choose column, so inserting it again would add a second one.
    ''' </summary>
    Dim FirstTime As Boolean = True
    Dim myCheck As New Dictionary(Of String, Boolean) 'UserNO

    Public Sub New()
        InitializeComponent()
        myCheck.Clear()
    End Sub

    Private Sub DeleteUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = MainForm.APP_Title
        Label1.Text = MainForm.Default.rm.GetString("Delete_MSG")

        ShowUserID()
        FirstTime = False
        setToolTip()
        adjustForm()
    End Sub

    Private Sub adjustForm()

        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath()
        Dim x_LT As Single = 0
        Dim y_LT As Single = 0
        Dim x_RD As Single = Me.Size.Width
        Dim y_RD As Single = Me.Size.Height
        Dim ArcSize_x As Single = 30
        Dim ArcSize_y As Single = 30


        ' Quarter arcs of 30 by 30 run clockwise from top-left at 180 degrees through the other
        ' corners, and CloseAllFigures joins them with straight edges; the outline uses the size
        ' at load, so a later resize keeps it.
        myPath.AddArc(x_LT, y_LT, ArcSize_x, ArcSize_y, 180.0F, 90.0F)
        myPath.AddArc(x_RD - ArcSize_x, y_LT, ArcSize_x, ArcSize_y, 270.0F, 90.0F)
        myPath.AddArc(x_RD - ArcSize_x, y_RD - ArcSize_y, ArcSize_x, ArcSize_y, 0.0F, 90.0F)
        myPath.AddArc(x_LT, y_RD - ArcSize_y, ArcSize_x, ArcSize_y, 90.0F, 90.0F)

        myPath.CloseAllFigures()

        ' Truncates the borders of the form so that the form takes a new shape ( a rounded rectangle in our case )
        Me.Region = New System.Drawing.Region(myPath)

        myPath.Dispose()

    End Sub
    Private Sub ShowUserID()
        ' Copies the three columns as strings into a new table, so rebinding discards the grid's
        ' previous rows along with their check values.
        dt_ALL_UserProfile = getUserProfile_ALL()
        Dim dt As New DataTable
        dt.Columns.Add(New DataColumn("UserID", GetType(String)))
        dt.Columns.Add(New DataColumn("UserName", GetType(String)))
        dt.Columns.Add(New DataColumn("UserNO", GetType(String)))
        For Each dr As DataRow In dt_ALL_UserProfile.Rows
            dt.Rows.Add(dr.Item("UserID").ToString(), dr.Item("UserName").ToString(), dr.Item("UserNO").ToString())
        Next
        gvUserID.DataSource = dt
        With Me.gvUserID
            If FirstTime Then
                Dim Col0 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                Col0.HeaderText = MainForm.Default.rm.GetString("Delete_Choice") ' "Delete?"
                Col0.Name = "Choose"
                Col0.MinimumWidth = 50
                Col0.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Col0.CellTemplate = New DataGridViewCheckBoxCell()
                Col0.FlatStyle = FlatStyle.Standard
                Col0.Frozen = True
                Col0.DividerWidth = 1
                .Columns.Insert(0, Col0)
            End If
            '======== Adjust Choose Column width. ========                  
            .Columns("Choose").Width = 50

            .Columns("UserID").Visible = True
            .Columns("UserID").HeaderText = MainForm.Default.rm.GetString("UserProfile_UserID") ' "User ID"
            ' UserName is shown only when showName is set; UserNO stays hidden but is still read
            ' as the dictionary key.
            .Columns("UserName").Visible = showName
            .Columns("UserName").HeaderText = MainForm.Default.rm.GetString("UserName") 'name
            .Columns("UserNO").Visible = False

            '-----Forbidden columns except the first choose one------ '
            For Each column As DataGridViewColumn In .Columns
                ' Index 0 is the Choose column, inserted first and frozen, so only the check boxes
                ' stay editable.
                If column.Index <> 0 Then
                    column.ReadOnly = True
                End If
            Next
            '-----Forbidden columns except the first choose one------ '

            Dim chk As DataGridViewCheckBoxCell
            Dim UserNO As String

            ' Every row is reset to unticked in both the cell and myCheck, so nothing stays
            ' selected after a reload; a row that throws shows its message and the loop goes on.
            For Each dr As DataGridViewRow In Me.gvUserID.Rows
                Try
                    chk = dr.Cells(0)
                    UserNO = dr.Cells("UserNO").Value.ToString()
                    If Not myCheck.ContainsKey(UserNO) Then
                        myCheck.Add(UserNO, False)
                    Else
                        myCheck(UserNO) = False
                    End If
                    chk.Value = False
                Catch ex As Exception
                    MessageBox.Show(ex.Message)

                End Try
            Next

            Me.gvUserID.Invalidate()

        End With

    End Sub
    Private Function IsNoUser() As Boolean
        Try
            ' A failed count shows an error and returns False, so the delete path will not open
            ' AddNewUser.
            If getUserCount() <= 0 Then Return True
            Return False
        Catch ex As Exception
            MsgBox("Error Message:" & ex.Message, MsgBoxStyle.Critical, MainForm.APP_Title)
            Return False
        End Try
    End Function
    Private Function DB_DeleteUser(ByVal UserNo As String) As Boolean
        Try
            ' Results are removed first; if either call throws, the message is shown and False
            ' returned, and a throw in the first leaves the profile in place.
            delMResultbyUserNo(UserNo)
            delUserProfile(UserNo)
            Return True
        Catch ex As Exception
            MsgBox("Error Message:" & ex.Message, MsgBoxStyle.Critical, MainForm.APP_Title)
            Return False
        End Try
    End Function

    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click

        ' Refreshes the main form's combo so it reflects any deletions made before cancelling.
        MainForm.Default.RefreshCombo()
        Me.Close()


    End Sub

    ''' <summary>
    ''' Enter and Up show the highlighted image, Down the pressed one, and Leave the plain one; the
    ''' Delete button follows the same pattern.
    ''' </summary>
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

    Private Sub PB_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Delete.Click

        ' Each True entry is deleted; a failure for one user is reported inside DB_DeleteUser and
        ' the loop moves on.
        For Each item As KeyValuePair(Of String, Boolean) In myCheck
            If item.Value Then DB_DeleteUser(item.Key)
        Next

        ShowUserID()

        ' With users left, this form stays open and the main form switches to its Result panel;
        ' with none, IsNoUser rechecks the count before the modal AddNewUser opens.
        If dt_ALL_UserProfile.Rows.Count > 0 Then
            MainForm.Default.P_Panel = Main_Panel.Result
            MainForm.Default.RefreshCombo()
        Else
            If IsNoUser() Then
                Dim F As New AddNewUser(AddNewUser.FType.InitialApp)
                F.ShowDialog()
                Me.Close()
            End If
        End If

    End Sub
    Private Sub PB_Delete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Delete.MouseEnter
        PB_Delete.Image = My.Resources.Button_Del_Select
    End Sub
    Private Sub PB_Delete_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Delete.MouseDown
        PB_Delete.Image = My.Resources.Button_Del_Enter
    End Sub
    Private Sub PB_Delete_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Delete.MouseUp
        PB_Delete.Image = My.Resources.Button_Del_Select
    End Sub
    Private Sub PB_Delete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Delete.MouseLeave
        PB_Delete.Image = My.Resources.Button_Del
    End Sub
    Private Sub setToolTip()
        TT_DeleteUser.SetToolTip(Me.PB_Cancel, MainForm.Default.rm.GetString("Button_Cancel"))
        TT_DeleteUser.SetToolTip(Me.PB_Delete, MainForm.Default.rm.GetString("Button_Delete"))
    End Sub



    Private Sub gvUserID_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvUserID.CellContentClick
        ' Only clicks on the check column count, and RowIndex -1 is the header row.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            gvUserID.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim chk As DataGridViewCheckBoxCell = CType(gvUserID.Rows(e.RowIndex).Cells(0), DataGridViewCheckBoxCell)
            ' The new state is the negation of the cell's edited value; it is written to the cell
            ' and stored under the row's UserNO, where the indexer adds a missing key.
            Dim Flag As Boolean = Not CBool(chk.EditedFormattedValue)
            gvUserID.Rows(e.RowIndex).Cells(0).Value = Flag

            Dim UserNO As String = gvUserID.Rows(e.RowIndex).Cells("UserNo").Value.ToString()
            gvUserID.Invalidate()
            If Flag Then
                myCheck(UserNO) = True
            Else
                myCheck(UserNO) = False
            End If
        End If
    End Sub


    Private Sub gvUserID_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvUserID.CurrentCellDirtyStateChanged
        ' Commits a check box change as soon as it becomes dirty, so its value updates without
        ' leaving the cell.
        If Me.gvUserID.IsCurrentCellDirty Then
            gvUserID.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub gvUserID_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvUserID.Sorted
        Dim chk As DataGridViewCheckBoxCell
        Dim UserNO As String

        For Each dr As DataGridViewRow In Me.gvUserID.Rows
            Try
                chk = dr.Cells(0)
                UserNO = dr.Cells("UserNO").Value.ToString()
                ' Restores each row's tick from myCheck; a UserNO missing from it throws and is
                ' ignored, leaving that cell unchanged.
                chk.Value = myCheck(UserNO)
            Catch

            End Try
        Next

        Me.gvUserID.Invalidate()
    End Sub

End Class
