' Builds and saves a software settings page with three parts: a personal grid with a language row
' and, for newer databases, a date-format row; a unit grid with one combo per measurement type;
' and an embedded meter control. Load fills the meter control and both grids. Save first validates
' the meter control. It then reads the chosen values back by row position and tag into a
' Name/Value table, stores that table through PublicFunction.SaveUserProfile and copies each entry
' into My.Settings. After a successful save the language resources are reloaded and the meter
' control and grids are rebuilt, so the page redraws from the saved settings.
Option Strict On

Public Class SoftwareSet

    ''' <summary>
    ''' Meter control hosted on the form. reload_UCMeter replaces it as a whole, and the save path
    ''' reads its check result and parameters.
    ''' </summary>
    Dim ucMeter As UC_Meter
    ''' <summary>
    ''' Set by a click on the save button and cleared by the next MouseUp, which uses it to pick the
    ''' image shown after release.
    ''' </summary>
    Dim bChangeIMG As Boolean

    Private Sub reload_UCMeter()
        ' The old instance is taken off the form and disposed before the new one is built, so the
        ' reloads after each save leave only one meter control on the form.
        Me.Controls.Remove(ucMeter)
        If ucMeter IsNot Nothing Then ucMeter.Dispose()

        ucMeter = New Teldalor.UC_Meter(True, Color.White, UC_Step12.setMode.softsetting)
        ucMeter.Location = New System.Drawing.Point(14, 4)
        ucMeter.Size = New System.Drawing.Size(358, 555)

        Me.Controls.Add(ucMeter)
    End Sub

    Private Sub SoftwareSet_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The meter control is built first, getComboData then fills both grids, and tooltips are
        ' set last from the current resource set.
        reload_UCMeter()
        getComboData()
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_SoftwareSet.SetToolTip(PB_Save, MainForm.rm.GetString("Save"))
    End Sub

    ''' <summary>
    ''' Adds one row per entry of DT_tmp, whose Display and Value columns give the type's label and
    ''' numeric measure type. Each row gets its own combo cell over that type's supported units,
    ''' preset to the unit kept in My.Settings, and the grid is then sized to fit all rows.
    ''' </summary>
    Private Sub AddItems(ByVal DT_tmp As DataTable)
        Dim iH As Integer = 0
        For Each DR As DataRow In DT_tmp.Rows
            ' Value holds an integer as text, e.g. "3" becomes MeasureType 3 and fetches that
            ' type's unit table.
            Dim dt_Unit As DataTable = PublicFunction.getSoftwareSettingSupportUnit(CType(Convert.ToInt32(DR("Value").ToString), GetDBData.MeasureType))
            ' An entry with no supported units is left out of the grid; the entries after it stay.
            If (dt_Unit.Rows.Count = 0) Then
                Continue For
            End If

            dataGridView1.Rows.Add(New String() {DR("Display").ToString})
            ' The tag keeps the measure type as text, and findNowUnit matches against it when
            ' saving.
            dataGridView1.Rows.Item(dataGridView1.Rows.Count - 1).Cells(0).Tag = DR("Value").ToString

            Dim DGV_UnitCell As New DataGridViewComboBoxCell
            DGV_UnitCell.DataSource = Nothing
            DGV_UnitCell.Items.Clear()
            DGV_UnitCell.MaxDropDownItems = 4
            Dim sDefault As String = String.Empty
            ' If a setting read fails, or the type is not listed, sDefault stays empty and the
            ' combo starts with no value.
            Try
                Select Case Convert.ToInt32(DR("Value").ToString)
                    Case GetDBData.MeasureType.Glucose
                        sDefault = My.Settings.GlucoseUnit.ToString
                    Case GetDBData.MeasureType.Ketone
                        sDefault = My.Settings.KetoneUnit.ToString
                    Case GetDBData.MeasureType.Cholesterol
                        sDefault = My.Settings.CHOLUnit.ToString
                    Case GetDBData.MeasureType.UricAcid
                        sDefault = My.Settings.UAUnit.ToString
                    Case GetDBData.MeasureType.Lactate
                        sDefault = My.Settings.LactateUnit.ToString
                    Case GetDBData.MeasureType.HbA1c
                        sDefault = My.Settings.HbUnit.ToString
                    Case GetDBData.MeasureType.HCT
                        sDefault = My.Settings.HCTUnit.ToString
                    Case GetDBData.MeasureType.BloodPressure
                        sDefault = My.Settings.SBPUnit.ToString
                    Case GetDBData.MeasureType.Temperature
                        sDefault = My.Settings.SThermoUnit.ToString

                End Select
            Catch
            End Try

            DGV_UnitCell.DataSource = dt_Unit
            DGV_UnitCell.DisplayMember = "Display"
            DGV_UnitCell.ValueMember = "Value"
            DGV_UnitCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
            DGV_UnitCell.DropDownWidth = 2
            ' Replacing the cell gives each row a combo with its own unit list, even though the
            ' column itself is a text column.
            dataGridView1.Rows.Item(dataGridView1.Rows.Count - 1).Cells(1) = DGV_UnitCell
            dataGridView1.Rows.Item(dataGridView1.Rows.Count - 1).Cells(1).Value = sDefault

            ' Row heights are summed so the grid height below is header plus rows plus 2 pixels,
            ' e.g. a 23-pixel header and three 22-pixel rows give 91.
            iH += dataGridView1.Rows.Item(dataGridView1.Rows.Count - 1).Height
        Next
        dataGridView1.Height = dataGridView1.ColumnHeadersHeight + iH + 2
        dataGridView1.AutoResizeColumns()
    End Sub
    ''' <summary>
    ''' Rebuilds both grids from scratch, so it can run again after a save. The unit grid is filled
    ''' from the show masks of the first soft-setting row.
    ''' </summary>
    Private Sub getComboData()
        ' Columns and rows are cleared first so a repeated call does not stack duplicate columns.
        Me.DGV_personal.Columns.Clear()
        Me.DGV_personal.Rows.Clear()
        DGV_personal.EditMode = DataGridViewEditMode.EditOnEnter

        Dim DGV_columns_item As New DataGridViewTextBoxColumn
        DGV_columns_item.HeaderText = "Unit_item"
        DGV_columns_item.ReadOnly = True
        DGV_columns_item.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_personal.Columns.Add(DGV_columns_item)


        Dim DGV_columns_unit As New DataGridViewComboBoxColumn
        DGV_columns_unit.HeaderText = MainForm.rm.GetString("UserProfile_Unit")

        DGV_columns_unit.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DGV_personal.Columns.Add(DGV_columns_unit)

        Me.DGV_personal.AutoResizeRows()
        Me.DGV_personal.ColumnHeadersVisible = False
        Me.DGV_personal.RowHeadersVisible = False
        Me.DGV_personal.AllowUserToAddRows = False

        Me.DGV_personal.DataSource = Nothing
        Me.DGV_personal.Rows.Clear()

        ' 語言 ------------------------------------------------------------------    
        DGV_personal.Rows.Add(New String() {MainForm.rm.GetString("SoftwareSet_Lang")})
        ' Row 0 is the language row, and getUserProfileParameters reads the language number from
        ' row 0 by position.
        DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(0).Tag = "Lang"

        Dim DGV_UnitCell_lang As New DataGridViewComboBoxCell
        DGV_UnitCell_lang.DataSource = Nothing
        DGV_UnitCell_lang.Items.Clear()
        DGV_UnitCell_lang.MaxDropDownItems = 4
        Dim dtlang As New DataTable
        dtlang.Columns.Add("Name", GetType(String))
        dtlang.Columns.Add("Value", GetType(String))
        ' Each language becomes a pair of its localized name and its AutoNo. The cell stores
        ' AutoNo, the same integer kept in My.Settings.SLang.
        For Each DRlang As DataRow In PublicFunction.dt_Lang.Rows
            dtlang.Rows.Add(New String() {MainForm.rm.GetString("LanguageName_" & DRlang("LangResName").ToString), DRlang("AutoNo").ToString})
        Next
        DGV_UnitCell_lang.DataSource = dtlang
        DGV_UnitCell_lang.DisplayMember = "Name"
        DGV_UnitCell_lang.ValueMember = "Value"
        DGV_UnitCell_lang.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        DGV_UnitCell_lang.DropDownWidth = 2
        DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(1) = DGV_UnitCell_lang
        DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(1).Value = My.Settings.SLang.ToString
        ' A height of 28 fits one row, and the date-format row adds 23 below.
        DGV_personal.Height = 28

        ' The same DBVersion test appears in getUserProfileParameters. Both must agree, since that
        ' method reads the date format from row 1 only when this row was added.
        If Convert.ToInt32(PublicFunction.dt_SoftSetting.Rows(0)("DBVersion")) >= 108 Then
            ' 時間格式 ------------------------------------------------------------------    
            DGV_personal.Rows.Add(New String() {MainForm.rm.GetString("UserProfile_DateFormat")})
            DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(0).Tag = "Date_Format"

            Dim DGV_UnitCell_time As New DataGridViewComboBoxCell
            DGV_UnitCell_time.DataSource = Nothing
            DGV_UnitCell_time.Items.Clear()
            DGV_UnitCell_time.MaxDropDownItems = 4
            Dim dt_Unit As DataTable = PublicFunction.getSoftwareSettingSupportUnit(GetDBData.MeasureType.Date_Format)
            DGV_UnitCell_time.DataSource = dt_Unit
            DGV_UnitCell_time.DisplayMember = "Display"
            DGV_UnitCell_time.ValueMember = "Value"
            DGV_UnitCell_time.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
            DGV_UnitCell_time.DropDownWidth = 2
            DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(1) = DGV_UnitCell_time
            DGV_personal.Rows.Item(DGV_personal.Rows.Count - 1).Cells(1).Value = My.Settings.DateFormat.ToString
            DGV_personal.Height += 23

            ' The preview label sits 210 pixels right of the grid's left edge and 5 pixels below
            ' its bottom, so it follows the grid height set above.
            label1.Location = New Point(DGV_personal.Location.X + 210, DGV_personal.Location.Y + DGV_personal.Size.Height + 5)
            ' Finds the format row whose Value equals the saved setting and shows today's date in
            ' that row's Display pattern. If none matches, the label keeps its previous text.
            For i As Integer = 0 To dt_Unit.Rows.Count - 1
                If (dt_Unit.Rows(i)("Value").ToString = My.Settings.DateFormat.ToString) Then
                    label1.Text = PublicFunction.DateFormat(PublicFunction.DateTime2String_Date(Now), dt_Unit.Rows(i)("Display").ToString)
                    Exit For
                End If
            Next
        End If

        '------------------- personal end --------------------
        Me.dataGridView1.Columns.Clear()
        Me.dataGridView1.DataSource = Nothing
        Me.dataGridView1.Rows.Clear()

        Dim dataGridView1TextBoxColumn1 As New DataGridViewTextBoxColumn
        dataGridView1TextBoxColumn1.HeaderText = MainForm.rm.GetString("Parameter_Type")
        dataGridView1TextBoxColumn1.ReadOnly = True
        dataGridView1TextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(dataGridView1TextBoxColumn1)

        ' This is a text column, and AddItems swaps each row's cell for a combo cell.
        Dim dataGridView1TextBoxColumn = New DataGridViewTextBoxColumn
        dataGridView1TextBoxColumn.HeaderText = MainForm.rm.GetString("UserProfile_Unit")
        dataGridView1TextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dataGridView1.Columns.Add(dataGridView1TextBoxColumn)
        Me.dataGridView1.AutoResizeColumns()

        Me.dataGridView1.RowHeadersVisible = False
        Me.dataGridView1.AllowUserToAddRows = False
        '----------------------------------------------------------------------------------------------------------

        Dim dtResult As DataTable = Nothing
        Dim strShow As String = String.Empty 'DB欄位名稱
        Dim strUnitField As String = String.Empty 'DB欄位名稱
        ' Three passes read the MPShow, BPShow and IRTShow masks of the first soft-setting row and
        ' gather every enabled type into one table.
        For iCount As Integer = 0 To 2
            Select Case iCount
                Case 0
                    strShow = "MPShow"
                Case 1
                    strShow = "BPShow"
                Case 2
                    strShow = "IRTShow"

            End Select
            ' strUnitField always ends up equal to strShow. DB2LocalResource receives the same
            ' field name that the mask was read from.
            Select Case iCount
                Case 0
                    strUnitField = "MPShow"
                Case 1
                    strUnitField = "BPShow"
                Case 2
                    strUnitField = "IRTShow"

            End Select

            Dim dtUnit As New DataTable
            Dim iFlag As Integer = 0
            ' The mask integer is turned into a string of binary digits, e.g. 5 becomes "101".
            Dim stmp As String = Convert.ToString(Convert.ToInt32(PublicFunction.dt_SoftSetting.Rows(0).Item(strShow).ToString), 2) '把二進位變成字串

            dtUnit.Columns.Add("Display", GetType(String))
            dtUnit.Columns.Add("Value", GetType(String))

            Dim tmpStr As String = String.Empty
            ' Digits are read from the right, so iFlag is the bit index counted from the least
            ' significant bit. For "101", flags 0 and 2 are looked up and flag 1 is skipped.
            Do While stmp.Length > 0
                tmpStr = stmp.Substring(stmp.Length - 1, 1)
                If tmpStr = "1" Then
                    Dim drAdd As DataRow = dtUnit.NewRow
                    '單位
                    Dim objUnit As GetDBData.Meter_Measure = PublicFunction.DB2LocalResource(strUnitField, iFlag)
                    ' A set bit whose resource has no name adds no row.
                    If objUnit.Name IsNot Nothing AndAlso objUnit.Name <> String.Empty Then
                        drAdd("Display") = objUnit.Name
                        drAdd("Value") = CInt(objUnit.measureType)
                        dtUnit.Rows.Add(drAdd)
                    End If
                End If
                stmp = stmp.Substring(0, stmp.Length - 1)
                iFlag = iFlag + 1
            Loop
            ' The first pass's table becomes the result. The later tables share its two columns
            ' and have no key, so Merge appends their rows.
            If iCount = 0 Then
                dtResult = dtUnit
            Else
                dtResult.Merge(dtUnit)
            End If
        Next
        AddItems(dtResult)
    End Sub
    ''' <summary>
    ''' Rebuilds the unit grid from the units that PublicFunction.getMeterUnitShow returns for the
    ''' given meter, then fills it through AddItems the same way getComboData does.
    ''' </summary>
    Private Sub getMeterUnit(ByVal sSeleMeterID As String, ByVal bMultiUser As Boolean)
        Me.dataGridView1.Columns.Clear()
        Me.dataGridView1.DataSource = Nothing
        Me.dataGridView1.Rows.Clear()
        '---------------
        Dim dataGridView1TextBoxColumn1 As New DataGridViewTextBoxColumn
        dataGridView1TextBoxColumn1.HeaderText = "Unit_item"
        dataGridView1TextBoxColumn1.ReadOnly = True
        dataGridView1TextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dataGridView1.Columns.Add(dataGridView1TextBoxColumn1)
        '----------------
        Dim dataGridView1TextBoxColumn = New DataGridViewTextBoxColumn
        dataGridView1TextBoxColumn.HeaderText = MainForm.rm.GetString("UserProfile_Unit")
        dataGridView1TextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dataGridView1.Columns.Add(dataGridView1TextBoxColumn)
        Me.dataGridView1.AutoResizeColumns()
        '----------------
        Me.dataGridView1.RowHeadersVisible = False
        Me.dataGridView1.AllowUserToAddRows = False
        '----------------------------
        Dim tmp As DataTable = PublicFunction.getMeterUnitShow(sSeleMeterID)


        AddItems(tmp)

    End Sub

    ''' <summary>
    ''' Collects the values to save as Name/Value rows: user number, language, the date format when
    ''' the DBVersion test passes, each unit picked in the unit grid, then the meter control's own
    ''' parameters. Returns Nothing when the meter control gives no parameters, which stops the
    ''' save.
    ''' </summary>
    Private Function getUserProfileParameters() As DataTable
        Dim dtResult As New DataTable
        dtResult.Columns.Add("Name", GetType(String))
        dtResult.Columns.Add("Value", GetType(String))

        ' UserNo comes from the current user profile row, so the saved table applies to that user.
        dtResult.Rows.Add(New Object() {"UserNo", PublicFunction.dr_Now_UserProfile("UserNo")})
        dtResult.Rows.Add(New String() {"LanguageNo", Me.DGV_personal.Rows.Item(0).Cells(1).Value.ToString})
        If Convert.ToInt32(PublicFunction.dt_SoftSetting.Rows(0)("DBVersion")) >= 108 Then
            dtResult.Rows.Add(New String() {"Date_Format", Me.DGV_personal.Rows.Item(1).Cells(1).Value.ToString})
        End If
        ' Each of nine positions names one unit setting, and findNowUnit(i) supplies the value
        ' from the grid row whose tag equals i as text.
        For i As Integer = 0 To 8
            Dim str As String = String.Empty
            Select Case i
                Case 0
                    str = "GlucoseUnit"
                Case 1
                    str = "KetoneUnit"
                Case 2
                    str = "CHOLUnit"
                Case 3
                    str = "UAUnit"
                Case 4
                    str = "LactateUnit"
                Case 5
                    str = "HbUnit"
                Case 6
                    str = "HCTUnit"
                Case 7
                    str = "BPUnit"
                Case 8
                    str = "IrtUnit"
            End Select
            Dim strSeleUnit As String = findNowUnit(i)
            ' "-1" means no grid row has that tag, e.g. a type hidden by the masks, and that unit
            ' is then left out of the saved table.
            If strSeleUnit <> "-1" Then
                dtResult.Rows.Add(New String() {str, strSeleUnit})
            End If
        Next
        Dim dtParameter As DataTable = ucMeter.getParameter()
        If dtParameter Is Nothing Then
            Return Nothing
        Else
            dtResult.Merge(dtParameter)
        End If
        Return dtResult
    End Function
    ''' <summary>
    ''' Returns the selected unit value of the first unit-grid row whose column 0 tag equals p as
    ''' text, or "-1" when no row does.
    ''' </summary>
    Private Function findNowUnit(ByVal p As Integer) As String
        Dim sResult As String = "-1"
        For iCount As Integer = 0 To dataGridView1.Rows.Count - 1
            If dataGridView1.Rows.Item(iCount).Cells(0).Tag.ToString = p.ToString Then
                sResult = dataGridView1.Rows.Item(iCount).Cells(1).Value.ToString
                Exit For
            End If
        Next
        Return sResult
    End Function
    ''' <summary>
    ''' Hovering shows the selected image, pressing shows the pressed image, and leaving restores
    ''' the normal image.
    ''' </summary>
    Private Sub PB_Save_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        PB_Save.Image = My.Resources.Button_Save_Select
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        PB_Save.Image = My.Resources.Button_Save_Enter
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' When the click handler has set the flag, the normal image returns. Otherwise the hover
        ' image is shown. The flag is then cleared so it counts only once.
        If bChangeIMG Then
            PB_Save.Image = My.Resources.Button_Save
        Else
            PB_Save.Image = My.Resources.Button_Save_Select
        End If
        bChangeIMG = False
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        PB_Save.Image = My.Resources.Button_Save
    End Sub

    ''' <summary>
    ''' Validates the meter control, builds the parameter table, stores it, copies every entry into
    ''' My.Settings and rebuilds the page. Each failure shows a message and resets the button image.
    ''' </summary>
    Private Sub PB_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        bChangeIMG = True

        ' Moving focus and the current cell to the unit grid's first cell ends any open combo
        ' edit, so the values read below include the last pick.
        dataGridView1.Focus()
        dataGridView1.CurrentCell = dataGridView1.Rows(0).Cells(0)
        Dim errCode As Integer = ucMeter.checkUIbySave()
        ' Code 1 shows the not-empty message and code 2 the COM error message. Any other code lets
        ' the save go on.
        If errCode = 1 Then
            MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
            PB_Save.Image = My.Resources.Button_Save
            Exit Sub
        ElseIf errCode = 2 Then
            MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
            PB_Save.Image = My.Resources.Button_Save
            Exit Sub
        End If

        Dim dt As DataTable = getUserProfileParameters()
        If dt Is Nothing Then
            PB_Save.Image = My.Resources.Button_Save
            Exit Sub
        End If

        Dim bSaved As Boolean
        bSaved = PublicFunction.SaveUserProfile(dt)
        If bSaved Then
            MsgBox(MainForm.rm.GetString("SoftwareSet_SaveOK"), MsgBoxStyle.OkOnly, MainForm.APP_Title)

            ' Names such as MeterNo, ConWay and MeterComPort are not added in this class, so they
            ' can only come from the meter control's table. UserName is matched but stored
            ' nowhere, and any other name is ignored.
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(i)
                Select Case dr("Name").ToString
                    Case "UserName"

                    Case "LanguageNo"
                        My.Settings.SLang = CInt(dr("Value").ToString)
                    Case "MeterNo"
                        My.Settings.SMeter = CInt(dr("Value").ToString)
                    Case "MeterUserNo"
                        ' Non-digits are stripped before conversion, e.g. "U03" becomes 3.
                        My.Settings.SUserNo = CInt(System.Text.RegularExpressions.Regex.Replace(dr("Value").ToString, "[^0-9]", ""))
                    Case "ConWay"
                        My.Settings.SConWay = dr("Value").ToString
                    Case "MeterComPort"
                        My.Settings.SCom = CInt(dr("Value").ToString)
                    Case "GlucoseUnit"
                        My.Settings.GlucoseUnit = CInt(dr("Value").ToString)
                    Case "KetoneUnit"
                        My.Settings.KetoneUnit = CInt(dr("Value").ToString)
                    Case "CHOLUnit"
                        My.Settings.CHOLUnit = CInt(dr("Value").ToString)
                    Case "UAUnit"
                        My.Settings.UAUnit = CInt(dr("Value").ToString)
                    Case "LactateUnit"
                        My.Settings.LactateUnit = CInt(dr("Value").ToString)
                    Case "HbUnit"
                        My.Settings.HbUnit = CInt(dr("Value").ToString)
                    Case "HCTUnit"
                        My.Settings.HCTUnit = CInt(dr("Value").ToString)
                    Case "BPUnit"
                        My.Settings.SBPUnit = CInt(dr("Value").ToString)
                    Case "IrtUnit"
                        My.Settings.SThermoUnit = CInt(dr("Value").ToString)
                    Case "HeightUnit"
                        My.Settings.SHeightUnit = CInt(dr("Value").ToString)
                    Case "WeightUnit"
                        My.Settings.SWeightUnit = CInt(dr("Value").ToString)
                    Case "Date_Format"
                        My.Settings.DateFormat = CInt(dr("Value").ToString)

                End Select
            Next
            ' Settings are persisted before the language is applied, and the controls are rebuilt
            ' after it, so the new page shows the new language and units.
            My.Settings.Save()
            MainForm.setLocalResource(My.Settings.SLang.ToString)

            reload_UCMeter()
            getComboData()
        Else
            MsgBox(MainForm.rm.GetString("SoftwareSet_SaveFail"), MsgBoxStyle.OkOnly, MainForm.APP_Title)
        End If

        PB_Save.Image = My.Resources.Button_Save
    End Sub

    ''' <summary>
    ''' Only the date-format cell at row 1, column 1 gets the preview handler. For any other cell
    ''' the reused editing combo is left without it.
    ''' </summary>
    Private Sub DGV_personal_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim combo As ComboBox = TryCast(e.Control, ComboBox)

        ' Remove an existing event-handler, if present, to avoid 
        ' adding multiple handlers when the editing control is reused.
        RemoveHandler combo.SelectedIndexChanged, AddressOf LastColumnComboSelectionChanged

        ' Add the event handler.
        If Me.DGV_personal.CurrentCell.RowIndex = 1 AndAlso Me.DGV_personal.CurrentCell.ColumnIndex = 1 Then
            AddHandler combo.SelectedIndexChanged, AddressOf LastColumnComboSelectionChanged
        End If
    End Sub

    ''' <summary>
    ''' For a combo cell of either grid, finds the row of its data source that holds oValue under
    ''' ValueMember (under DisplayMember when not bToDisplay) and returns its other member, or
    ''' Nothing. The two handlers below show the name of a value and store the value of a picked
    ''' name, which Mono's combo cells leave undone; where the cell maps itself they change nothing.
    ''' </summary>
    Private Shared Function mapComboCell(ByVal gridCell As DataGridViewCell, ByVal oValue As Object, ByVal bToDisplay As Boolean) As Object
        Dim cell As DataGridViewComboBoxCell = TryCast(gridCell, DataGridViewComboBoxCell)
        If cell Is Nothing OrElse oValue Is Nothing Then Return Nothing
        For Each dr As DataRow In DirectCast(cell.DataSource, DataTable).Rows
            If dr(If(bToDisplay, cell.ValueMember, cell.DisplayMember)).ToString = oValue.ToString Then Return dr(If(bToDisplay, cell.DisplayMember, cell.ValueMember))
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Shows the display name for a stored value. When mapping finds nothing, the grid formats the
    ''' value as usual.
    ''' </summary>
    Private Sub ComboGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        Dim oDisplay As Object = mapComboCell(DirectCast(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex), e.Value, True)
        If oDisplay IsNot Nothing Then
            e.Value = oDisplay
            e.FormattingApplied = True
        End If
    End Sub

    ''' <summary>
    ''' Swaps a picked display name for its value. Setting cell.Value raises this event again, and
    ''' that pass changes nothing once the stored text matches no display name.
    ''' </summary>
    Private Sub ComboGrid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim cell As DataGridViewCell = DirectCast(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex)
        Dim oValue As Object = mapComboCell(cell, cell.Value, False)
        If oValue IsNot Nothing Then cell.Value = oValue
    End Sub

    Private Sub ComboGrid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        ' The editing combo starts on the cell's value, which Mono leaves to its first item.
        DirectCast(e.Control, ComboBox).SelectedValue = DirectCast(sender, DataGridView).CurrentCell.Value
    End Sub

    ''' <summary>
    ''' Updates the preview label when the date-format combo's selection changes. The combo's text
    ''' is used as the pattern only if it is one of the supported format names.
    ''' </summary>
    Private Sub LastColumnComboSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sendingCombo As DataGridViewComboBoxEditingControl = TryCast(sender, DataGridViewComboBoxEditingControl)

        Dim dt As DataTable = PublicFunction.getSoftwareSettingSupportUnit(GetDBData.MeasureType.Date_Format)
        For i As Integer = 0 To dt.Rows.Count - 1
            If dt.Rows(i)("Display").ToString = sendingCombo.Text Then
                label1.Text = PublicFunction.DateFormat(PublicFunction.DateTime2String_Date(Now), sendingCombo.Text)
                Exit For
            End If
        Next
    End Sub
End Class
