' This form shows the profile row held in PublicFunction.dr_Now_UserProfile and lets the user edit
' it, together with a grid of lower and upper target limits for each measurement type. On load,
' AdjustObj and AddItems build the grid from the MPShow, BPShow and IRTShow software settings, and
' then the layout is moved to match the showName and showTechnician flags. CellValidating checks
' each limit as it is typed. PB_Save_Click commits any open edit and re-checks the whole form,
' then passes the name/value table from getUserProfileParameters to
' PublicFunction.SaveUserProfile. After a successful save it rebuilds the grid. The flag
' bIsShowMessageBox is set by the click handler and read by the mouse-up handler, so that handler
' can pick the button image.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

Public Class UserProfile

    ''' <summary>
    ''' WinForms raises Click before MouseUp, so PB_Save_Click sets this flag first and
    ''' PB_Save_MouseUp reads it afterwards. When it is set, MouseUp clears it and shows the plain
    ''' Button_Save image instead of the hover image.
    ''' </summary>
    Private bIsShowMessageBox As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the grid and may shrink its height to fit the rows. The steps below only move the
        ' grid and never resize it.
        AdjustObj()

        Me.TB_UserName.Visible = PublicFunction.showName
        Me.Label2.Visible = PublicFunction.showName
        Me.TB_Technician.Visible = PublicFunction.showTechnician
        Me.Label3.Visible = PublicFunction.showTechnician
        ' Only one of the three branches can run. When both fields are shown, nothing moves and
        ' the designer positions stay as they are.
        If (PublicFunction.showName = False) AndAlso (PublicFunction.showTechnician = True) Then
            Me.Label3.Location = New Point(Me.Label3.Location.X, Me.Label2.Location.Y)
            Me.TB_Technician.Location = New Point(Me.TB_Technician.Location.X, Me.TB_UserName.Location.Y)
            Me.label5.Location = New Point(Me.label5.Location.X, Me.Label3.Location.Y + 36)
            Me.TB_Note.Location = New Point(Me.TB_Note.Location.X, Me.label5.Location.Y)
        ElseIf (PublicFunction.showName = True) AndAlso (PublicFunction.showTechnician = False) Then
            ' The technician row is hidden, so Note takes over the technician row's height on the
            ' form.
            Me.label5.Location = New Point(Me.label5.Location.X, Me.Label3.Location.Y)
            Me.TB_Note.Location = New Point(Me.TB_Note.Location.X, Me.label5.Location.Y)
        ElseIf (PublicFunction.showName = False) AndAlso (PublicFunction.showTechnician = False) Then
            ' With both name and technician hidden, Note moves up into the name row.
            Me.label5.Location = New Point(Me.label5.Location.X, Me.Label2.Location.Y)
            Me.TB_Note.Location = New Point(Me.TB_Note.Location.X, Me.label5.Location.Y)
        End If

        ' This runs in every case. The gender row goes 77 pixels below the Note label, the radio
        ' buttons line up with it, and the grid starts 30 pixels below that.
        Me.Label4.Location = New Point(Me.Label4.Location.X, Me.label5.Location.Y + 77)

        Me.RB_Male.Location = New Point(Me.RB_Male.Location.X, Me.Label4.Location.Y)
        Me.RB_Female.Location = New Point(Me.RB_Female.Location.X, Me.Label4.Location.Y)
        Me.dataGridView1.Location = New Point(Me.dataGridView1.Location.X, Me.Label4.Location.Y + 30)

        'Assign the Text
        Me.Label1.Text = MainForm.Default.rm.GetString("UserProfile_UserID")
        Me.Label2.Text = MainForm.Default.rm.GetString("UserName")
        Me.Label3.Text = MainForm.Default.rm.GetString("Technician")
        Me.Label4.Text = MainForm.Default.rm.GetString("UserProfile_Sex")
        Me.label5.Text = MainForm.Default.rm.GetString("Note")
        Me.RB_Male.Text = MainForm.Default.rm.GetString("Sex_M")
        Me.RB_Female.Text = MainForm.Default.rm.GetString("Sex_F")
        Me.TabPage1.Text = MainForm.Default.rm.GetString("UserData")

        'User Profile Data
        Me.TB_UserID.Text = PublicFunction.dr_Now_UserProfile.Item("UserID").ToString
        Me.TB_UserName.Text = PublicFunction.dr_Now_UserProfile.Item("UserName").ToString
        Me.TB_Technician.Text = PublicFunction.dr_Now_UserProfile.Item("TechnicianName").ToString
        Me.TB_Note.Text = PublicFunction.dr_Now_UserProfile.Item("Note").ToString
        ' Only "0" selects male. Any other stored value, including an empty one, selects female.
        ' getUserProfileParameters writes these back as '0' and '1'.
        If PublicFunction.dr_Now_UserProfile.Item("Gender").ToString = "0" Then
            Me.RB_Male.Checked = True
            Me.RB_Female.Checked = False
        Else
            Me.RB_Male.Checked = False
            Me.RB_Female.Checked = True
        End If

        setToolTip()

    End Sub

    Private Sub setToolTip()
        TT_UserProfile.SetToolTip(Me.PB_Save, MainForm.Default.rm.GetString("Save"))
    End Sub

    ''' <summary>
    ''' Columns and rows are cleared first, so running this again after a save (as PB_Save_Click
    ''' does) does not add a second set of columns. The column indexes fixed here are used by every
    ''' other method: 0 holds the name, 1 the lower limit, 2 the upper limit and 3 the unit. Only
    ''' columns 1 and 2 are editable.
    ''' </summary>
    Private Sub AdjustObj()
        'Update Target Setting
        Me.dataGridView1.Columns.Clear()
        Me.dataGridView1.Rows.Clear()
        Me.dataGridView1.EditMode = DataGridViewEditMode.EditOnEnter

        Dim column1 As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column1.HeaderText = MainForm.Default.rm.GetString("UserProfile_TargetSetting")
        column1.ReadOnly = True
        column1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(column1)

        Dim column2 As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column2.HeaderText = MainForm.Default.rm.GetString("UserProfile_Lower")
        column2.ReadOnly = False
        column2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(column2)

        Dim column3 As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column3.HeaderText = MainForm.Default.rm.GetString("UserProfile_Upper")
        column3.ReadOnly = False
        column3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(column3)

        Dim column4 As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column4.HeaderText = MainForm.Default.rm.GetString("UserProfile_Unit")
        column4.ReadOnly = True
        column4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(column4)

        Me.dataGridView1.AutoResizeColumns()

        Me.dataGridView1.RowHeadersVisible = False
        Me.dataGridView1.AllowUserToAddRows = False
        Me.dataGridView1.BackgroundColor = Color.White

        ' The three settings tables are merged into table_MP, so AddItems fills the grid from all
        ' three in one pass.
        Dim table_MP As DataTable = PublicFunction.getSoftwareSetting("MPShow")
        Dim table_BP As DataTable = PublicFunction.getSoftwareSetting("BPShow")
        Dim table_IRT As DataTable = PublicFunction.getSoftwareSetting("IRTShow")
        table_MP.Merge(table_BP)
        table_MP.Merge(table_IRT)
        AddItems(table_MP)
    End Sub

    ''' <summary>
    ''' Each settings row supplies a measure type number in Value and a label in Display. The
    ''' measure type k is stored as a string in the Tag of cell 0 and as an Integer in the Tags of
    ''' cells 1 and 2. Validation and saving later read k back from these Tags.
    ''' </summary>
    Private Sub AddItems(ByVal tmp As DataTable)
        Me.dataGridView1.DataSource = Nothing
        Me.dataGridView1.Rows.Clear()
        Dim height As Integer = 0

        For Each dr1 As DataRow In tmp.Rows
            Dim k As Integer = Convert.ToInt32(dr1.Item("Value").ToString)
            Dim rowsCount As Integer = 1
            ' BloodPressure expands into rows BP_Sys, BP_Dia, BP_HR, named by getProfileTypeName_BP.
            ' Every other value gives one row showing its Display text.
            If k = GetDBData.MeasureType.BloodPressure Then
                rowsCount = 3
            End If
            ' For blood pressure, w = 0, 1 and 2 turn k into BP_Sys, BP_Sys+1 and BP_Sys+2. Each
            ' of those rows then gets its own limits and unit.
            For w As Integer = 0 To rowsCount - 1
                If rowsCount = 3 Then
                    k = w + GetDBData.MeasureType.BP_Sys
                End If

                Dim strUnitName As String = PublicFunction.getUserSetting_Unit_Name(k)

                If rowsCount = 3 Then
                    ' Rows.Add with a one-element array fills only cell 0. Cells 1 to 3 are
                    ' replaced with new cell objects below.
                    Me.dataGridView1.Rows.Add(New String() {PublicFunction.getProfileTypeName_BP(k)})
                Else
                    Me.dataGridView1.Rows.Add(New String() {dr1.Item("Display").ToString})
                End If
                Me.dataGridView1.Rows(Me.dataGridView1.Rows.Count - 1).Cells(0).Tag = k.ToString

                Dim cell1 As DataGridViewTextBoxCell = New DataGridViewTextBoxCell()
                cell1.ReadOnly = False
                ' The second argument picks the limit: False fetches the stored lower limit and
                ' True fetches the upper one.
                cell1.Value = PublicFunction.getUserProfile_TargetRange(k, False)
                Me.dataGridView1.Rows(Me.dataGridView1.Rows.Count - 1).Cells(1) = cell1
                Me.dataGridView1.Rows(Me.dataGridView1.Rows.Count - 1).Cells(1).Tag = k
                ' Ketone and Cholesterol lower limits cannot be edited; Ketone's is also shown
                ' blank.
                If k = GetDBData.MeasureType.Ketone OrElse k = GetDBData.MeasureType.Cholesterol Then
                    Me.dataGridView1.Rows(Me.dataGridView1.Rows.Count - 1).Cells(1).ReadOnly = True
                End If
                If k = GetDBData.MeasureType.Ketone Then
                    Me.dataGridView1.Rows(Me.dataGridView1.Rows.Count - 1).Cells(1).Value = String.Empty
                End If

                Dim cell2 As DataGridViewTextBoxCell = New DataGridViewTextBoxCell()
                cell2.Value = PublicFunction.getUserProfile_TargetRange(k, True)
                Me.dataGridView1.Rows(dataGridView1.Rows.Count - 1).Cells(2) = cell2
                Me.dataGridView1.Rows(dataGridView1.Rows.Count - 1).Cells(2).Tag = k
                Dim cell3 As DataGridViewTextBoxCell = New DataGridViewTextBoxCell()
                cell3.Value = strUnitName
                Me.dataGridView1.Rows(dataGridView1.Rows.Count - 1).Cells(3) = cell3

                ' Adds up the height of every row so the grid can be fitted to its contents.
                height += Me.dataGridView1.Rows(dataGridView1.Rows.Count - 1).Height
            Next
        Next

        ' This only ever shrinks the grid. For example, a 23-pixel header and three 22-pixel rows
        ' need 23 + 66 + 2 = 91 pixels. A 200-pixel grid is cut to 91, while an 80-pixel grid is
        ' left as it is and scrolls.
        If Me.dataGridView1.Height >= Me.dataGridView1.ColumnHeadersHeight + height + 2 Then
            Me.dataGridView1.Height = Me.dataGridView1.ColumnHeadersHeight + height + 2
        End If
        Me.dataGridView1.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Returns name/value pairs for SaveUserProfile. UserNo is passed unquoted. Text fields are
    ''' wrapped in single quotes with any inner quote doubled, so O'Neil becomes 'O''Neil'. Note is
    ''' not trimmed, unlike the other text fields.
    ''' </summary>
    Private Function getUserProfileParameters() As DataTable
        Dim table As DataTable = New DataTable
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Value", GetType(String))

        table.Rows.Add(New Object() {"UserNo", PublicFunction.dr_Now_UserProfile.Item("UserNo").ToString})
        table.Rows.Add(New Object() {"UserID", "'" & TB_UserID.Text.Trim().Replace("'", "''") & "'"})
        table.Rows.Add(New Object() {"UserName", "'" & TB_UserName.Text.Trim.Replace("'", "''") & "'"})
        table.Rows.Add(New Object() {"TechnicianName", "'" & TB_Technician.Text.Trim.Replace("'", "''") & "'"})
        table.Rows.Add(New Object() {"Note", "'" & TB_Note.Text.Replace("'", "''") & "'"})
        table.Rows.Add(New Object() {"Gender", If(RB_Male.Checked, "'0'", "'1'")})

        Dim k As Integer
        Dim DBValue As String
        Dim DBValue2 As String
        ' Each grid row adds up to two entries. The column name comes from
        ' getUserProfileLoAndUp(k, False) for the lower limit and (k, True) for the upper limit.
        ' Each value is converted by ValueChangeByUnit using the measure type in that cell's Tag.
        For i As Integer = 0 To Me.dataGridView1.Rows.Count - 1
            k = Convert.ToInt32(Me.dataGridView1.Rows(i).Cells(0).Tag.ToString)
            ' The blank lower cell of the Ketone row holds no limit, and the stored one is kept.
            If Me.dataGridView1.Rows(i).Cells(1).Value.ToString <> String.Empty Then
                DBValue = PublicFunction.ValueChangeByUnit(Convert.ToInt32(Me.dataGridView1.Rows(i).Cells(1).Tag.ToString), Me.dataGridView1.Rows(i).Cells(1).Value.ToString)
                ' The decimal separator is forced to a dot, so "5,5" is stored as "5.5".
                DBValue = DBValue.Replace(",", ".")
                table.Rows.Add(New Object() {PublicFunction.getUserProfileLoAndUp(k, False), DBValue})
            End If

            DBValue2 = PublicFunction.ValueChangeByUnit(Convert.ToInt32(Me.dataGridView1.Rows(i).Cells(2).Tag.ToString), Me.dataGridView1.Rows(i).Cells(2).Value.ToString)
            DBValue2 = DBValue2.Replace(",", ".")
            table.Rows.Add(New Object() {PublicFunction.getUserProfileLoAndUp(k, True), DBValue2})
        Next

        Return table
    End Function

    ''' <summary>
    ''' Together with MouseDown, MouseUp and MouseLeave, this swaps the button image between the
    ''' normal, hover and pressed states.
    ''' </summary>
    Private Sub PB_Save_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.MouseEnter
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseDown
        PB_Save.Image = My.Resources.Button_Save_Enter
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseUp
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_Save.Image = My.Resources.Button_Save
        Else
            PB_Save.Image = My.Resources.Button_Save_Select
        End If
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.MouseLeave
        PB_Save.Image = My.Resources.Button_Save
    End Sub

    Private Sub PB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        ' Moving focus and the current cell commits any open edit, so CellValidating runs before
        ' values are read. If that edit is rejected, setting CurrentCell throws and the save is
        ' dropped. A grid with no rows has no edit to commit.
        Me.dataGridView1.Focus()
        Try
            If Me.dataGridView1.Rows.Count > 0 Then Me.dataGridView1.CurrentCell = Me.dataGridView1.Rows(0).Cells(0)
        Catch
            PB_Save.Image = My.Resources.Button_Save
            Exit Sub
        End Try


        ' The checks run in order: empty ID, ID already in use, lower above upper, and decimals
        ' the unit does not allow. The first failure stops the save before anything is written.
        ' Each failure sets bIsShowMessageBox.
        If TB_UserID.Text.Trim() = "" Then
            MessageBox.Show(MainForm.Default.rm.GetString("Msg_NotEmpty"), MainForm.APP_Title)
            bIsShowMessageBox = True
            Exit Sub
        End If

        'Check UserID Exist
        If PublicFunction.checkUserIDExist(TB_UserID.Text, False) Then
            MessageBox.Show(MainForm.Default.rm.GetString("Msg_UserIDExist"), MainForm.APP_Title)
            bIsShowMessageBox = True
            Exit Sub
        End If

        'Check Target Range
        If Not Check_TargetSetting() Then
            bIsShowMessageBox = True
            Exit Sub
        End If

        'Check Int Or Float
        For i As Integer = 0 To dataGridView1.Rows.Count - 1
            For c As Integer = 1 To 2
                If dataGridView1.Rows(i).Cells(c).Value.ToString <> String.Empty AndAlso Not check_intFloat(dataGridView1.Rows(i).Cells(c).Value.ToString, Convert.ToInt32(dataGridView1.Rows(i).Cells(c).Tag.ToString)) Then
                    dataGridView1.Focus()
                    dataGridView1.CurrentCell = dataGridView1.Item(c, i)
                    bIsShowMessageBox = True
                    Exit Sub
                End If
            Next
        Next

        Dim results As Boolean = False

        Dim table As DataTable = getUserProfileParameters()
        results = PublicFunction.SaveUserProfile(table)

        'Display Results
        If results = True Then
            ' The trimmed ID is kept in the user settings. AdjustObj then rebuilds the grid, so
            ' the limits shown are the ones getUserProfile_TargetRange returns after the save.
            My.Settings.SUserID = TB_UserID.Text.Trim
            MsgBox(MainForm.Default.rm.GetString("SoftwareSet_SaveOK"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
            AdjustObj()
            MainForm.Default.RefreshUserName()
        Else
            MsgBox(MainForm.Default.rm.GetString("SoftwareSet_SaveFail"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
        End If
        ' This is set whether the save succeeded or failed, because a message box was shown in
        ' both cases.
        bIsShowMessageBox = True
        If dataGridView1.Rows.Count > 0 Then Console.WriteLine("save button" + dataGridView1.Rows(0).Cells(1).Value.ToString)
    End Sub

    ''' <summary>
    ''' A value that is not a number returns False with no message. A number is accepted if
    ''' checkUnit_Decimal says the unit for iType allows it. Otherwise it is accepted only when
    ''' bInteger comes back True after the IsInteger call; if not, MSG_Integer is shown and False is
    ''' returned.
    ''' </summary>
    Private Function check_intFloat(ByVal sValue As String, ByVal iType As Integer) As Boolean
        Dim bUnitAccepts As Boolean = PublicFunction.checkUnit_Decimal(sValue, iType)
        Dim bNumber As Boolean = False
        Dim bInteger As Boolean = False

        bNumber = PublicFunction.IsInteger(sValue, bInteger)

        If bNumber Then
            If bUnitAccepts Then
                Return True
            End If

            If Not bInteger Then
                MessageBox.Show(MainForm.Default.rm.GetString("MSG_Integer"), MainForm.APP_Title)
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Stops at the first row whose lower limit is above its upper limit and puts the current cell
    ''' on that lower limit. Convert.ToSingle raises an exception on text that is not a number, so
    ''' the cells must already hold numbers.
    ''' </summary>
    Private Function Check_TargetSetting() As Boolean
        For i As Integer = 0 To Me.dataGridView1.Rows.Count - 1
            ' The limits are parsed with the current culture. Lower equal to upper is accepted,
            ' and only lower greater than upper fails. The blank Ketone lower cell is no limit.
            If Me.dataGridView1.Rows(i).Cells(1).Value.ToString <> String.Empty AndAlso Convert.ToSingle(Me.dataGridView1.Rows(i).Cells(1).Value.ToString) > Convert.ToSingle(Me.dataGridView1.Rows(i).Cells(2).Value.ToString) Then
                MsgBox(MainForm.Default.rm.GetString("MSG_Upper_Lower"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
                Me.dataGridView1.Focus()
                Me.dataGridView1.CurrentCell = Me.dataGridView1.Rows(i).Cells(1)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub TabPage1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage1.Paint
        ' Using disposes the brush after each paint. The gradient covers only the rectangle being
        ' repainted.
        Using g As LinearGradientBrush = New LinearGradientBrush(e.ClipRectangle, Color.White, Color.SteelBlue, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(g, e.ClipRectangle)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the MSG_Upper_Lower text when low is greater than height. It returns an empty string
    ''' otherwise, including when the two are equal.
    ''' </summary>
    Private Function Compare2Num(ByVal low As String, ByVal height As String) As String
        If Convert.ToSingle(low) > Convert.ToSingle(height) Then
            Return MainForm.Default.rm.GetString("MSG_Upper_Lower")
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Runs when a cell is about to lose focus. Only the lower and upper columns are checked, and
    ''' the name and unit columns pass straight through.
    ''' </summary>
    Private Sub dataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dataGridView1.CellValidating
        If e.ColumnIndex <> 1 AndAlso e.ColumnIndex <> 2 Then
            Exit Sub
        End If

        ' This skips the blank lower cell of the Ketone row, wherever that row stands.
        If Convert.ToInt32(dataGridView1.Item(0, e.RowIndex).Tag.ToString) = GetDBData.MeasureType.Ketone AndAlso e.ColumnIndex = 1 Then
            Exit Sub
        End If

        Dim bValidation As Boolean = True

        If dataGridView1.Rows.Count > 0 Then
            Dim sValue As String = e.FormattedValue.ToString.Trim()
            ' PublicFunction.IsNumeric must accept the text before the invariant-culture parse is
            ' tried. Either failure shows MSG_Numeric.
            If PublicFunction.IsNumeric(sValue) Then
                Dim s As Double
                If Not Double.TryParse(sValue, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.InvariantInfo, s) Then
                    MessageBox.Show(MainForm.Default.rm.GetString("MSG_Numeric"), MainForm.APP_Title)
                    bValidation = False
                End If

                If bValidation Then
                    ' The 0 to 999 range is checked before the decimal rule, so each bad value
                    ' gets only the first message that applies.
                    If Not PublicFunction.CheckTypeAndRange2(sValue, 0, 999) Then
                        MessageBox.Show(MainForm.Default.rm.GetString("MSG_Value_0To999"), MainForm.APP_Title)
                        bValidation = False
                    End If
                End If

                If bValidation Then
                    ' Uses the measure type from cell 0 of the row, which is the same k that
                    ' AddItems stored in the limit cells' Tags.
                    If Not check_intFloat(sValue, Convert.ToInt32(dataGridView1.Item(0, e.RowIndex).Tag.ToString)) Then
                        bValidation = False
                    End If
                End If

            Else
                MessageBox.Show(MainForm.Default.rm.GetString("MSG_Numeric"), MainForm.APP_Title)
                bValidation = False
            End If
        End If

        If Not bValidation Then
            ' Cancel keeps the current cell on the invalid value. CancelEdit then restores the
            ' value the cell had before the edit, which also makes PB_Save_Click drop the save.
            e.Cancel = True
            dataGridView1.CancelEdit()
        End If
    End Sub
End Class
