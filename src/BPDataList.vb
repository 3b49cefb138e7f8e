' Shows one user's blood-pressure readings in a grid and exports them to a text file. The
' constructor captures the current profile's UserID and UserName, and load fills the condition
' combo boxes before the first query. Apply_Data is the single path that builds the query from the
' condition controls and refills the grid. It also sets the localized header fields, which export
' later reuses. Double-clicking a row opens the edit form and then requeries. Export first reruns
' Apply_Data, then writes the grid rows.
Imports System.IO
Imports System.Text

Public Class BPDataList
    ''' <summary>
    ''' Output path chosen in the Export dialog; overwritten on every successful export choice.
    ''' </summary>
    Private sExFName As String = ""
    ''' <summary>
    ''' Field separator for export, reassigned to a comma or a tab on each export before any line is
    ''' built.
    ''' </summary>
    Private sDelimiter As String = vbTab

    ''' <summary>
    ''' Localized column headers, filled by Apply_Data and reused as the export header line, so
    ''' export must run Apply_Data first.
    ''' </summary>
    Private hUserID As String
    Private hUserName As String
    Private hDate As String
    Private hTime As String
    Private hSys As String
    Private hDia As String
    Private hPulse As String
    Private hNote As String
    ''' <summary>
    ''' Taken once from dr_Now_UserProfile in the constructor; export writes these on every row
    ''' instead of reading them from the grid.
    ''' </summary>
    Dim UserID As String = ""
    Dim UserName As String = ""


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        UserID = dr_Now_UserProfile.Item("UserID").ToString
        UserName = dr_Now_UserProfile.Item("UserName").ToString
    End Sub

    Private Sub BPDataList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The combo boxes are filled first because Apply_Data reads CB_DataRange.SelectedValue and
        ' CB_TimeRange.SelectedIndex.
        BpDataCondition1.addComboBoxData()
        Apply_Data(True)
        ' Starts with the export status hidden; PB_OK_Click hides it again before each query.
        Me.l_ExportStatus.Visible = False
        Call setToolTip()
    End Sub

    Private Sub setToolTip()

        TT_BPDataList.SetToolTip(PB_OK, MainForm.Default.rm.GetString("Button_Query"))
        TT_BPDataList.SetToolTip(PB_Export, MainForm.Default.rm.GetString("Button_Export"))
    End Sub


    ''' <summary>
    ''' bShow only sets grid visibility, so export can rebuild the data with the grid hidden. Rows
    ''' and columns are cleared and recreated on every call, which keeps the column names MR_Date to
    ''' MR_Note fixed for the export code.
    ''' </summary>
    Private Sub Apply_Data(ByVal bShow As Boolean)
        Dim sDTPStart As Date = BpDataCondition1.DTP_BGFrom.Value.Date
        Dim sDTPEnd As Date = BpDataCondition1.DTP_BGTo.Value.Date
        ' The same range check runs in PB_Export_Click; on failure nothing is cleared and the grid
        ' keeps its old rows.
        If Not checkTimeRange(sDTPStart, sDTPEnd) Then
            MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
            Exit Sub
        End If

        Dim dDatePickerFrom As Date
        Dim dDatePickerTo As Date

        Dim conditionDateFrom As Date
        Dim conditionDateTo As Date

        Dim datasource As DataTable
        Dim dr As DataRow

        Dim sSelectString As String
        Dim sResultDate As String
        Dim sResultTime As String
        Dim sResultValue1 As String
        Dim sResultValue2 As String
        Dim sResultValue3 As String
        Dim sResultNote As String

        Me.Cursor = Cursors.WaitCursor

        BPDataGridView1.Rows.Clear()
        BPDataGridView1.Columns.Clear()
        BPDataGridView1.Visible = bShow
        dDatePickerFrom = BpDataCondition1.DTP_BGFrom.Value.Date
        dDatePickerTo = BpDataCondition1.DTP_BGTo.Value.Date

        ' Time-of-day bounds come from separate pickers and only matter when CB_TimeRange is not
        ' at index 0.
        conditionDateFrom = BpDataCondition1.DateTimePicker1.Value
        conditionDateTo = BpDataCondition1.DateTimePicker2.Value

        hUserID = MainForm.Default.rm.GetString("UserProfile_UserID")
        hUserName = MainForm.Default.rm.GetString("UserName")
        hDate = MainForm.Default.rm.GetString("Date")
        hTime = MainForm.Default.rm.GetString("Time")
        hSys = MainForm.Default.rm.GetString("DataGridView_Sys")
        hDia = MainForm.Default.rm.GetString("DataGridView_Dia")
        hPulse = MainForm.Default.rm.GetString("Pulse")
        hNote = MainForm.Default.rm.GetString("Note")

        Me.BPDataGridView1.Columns.Add("MR_Date", hDate)
        Me.BPDataGridView1.Columns.Add("MR_Time", hTime)
        Me.BPDataGridView1.Columns.Add("MR_Value1", hSys)
        Me.BPDataGridView1.Columns.Add("MR_Value2", hDia)
        Me.BPDataGridView1.Columns.Add("MR_Value3", hPulse)
        Me.BPDataGridView1.Columns.Add("MR_Note", hNote)

        BPDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = getOSDateFormat()
        BPDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = getOSTimeFormat()

        BPDataGridView1.Columns("MR_Date").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture
        BPDataGridView1.Columns("MR_Time").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture

        ' The filter is built as text with the profile's UserNo and the blood-pressure type, then
        ' narrowed by the optional date and time bounds.
        sSelectString = " where UserNo = " & dr_Now_UserProfile("UserNo").ToString & " and PParasType = " & ParasType.BloodPressure
        ' Any range selection other than All bounds MDate by the two date pickers. With All, dates
        ' are not filtered.
        If Convert.ToInt16(BpDataCondition1.CB_DataRange.SelectedValue) <> DateRange.All Then
            sSelectString &= " and MDate >= '" & DateTime2String_Date(dDatePickerFrom) & "' and MDate <= '" & DateTime2String_Date(dDatePickerTo) & "'"
        End If
        ' Index 0 of the time-range combo means no time-of-day filter; any other index bounds
        ' MTime by the two time pickers.
        If BpDataCondition1.CB_TimeRange.SelectedIndex <> 0 Then
            sSelectString &= " and MTime >= '" & DateTime2String_Time(conditionDateFrom) & "' and MTime <= '" & DateTime2String_Time(conditionDateTo) & "'"
        End If
        ' Rows from the Lancet meter slot type are always excluded, whatever the other conditions.
        sSelectString &= " and PMeterSlotType != " & MeterSlotType.Lancet

        ' Sorting by date then time gives chronological rows, and export keeps that grid order.
        sSelectString &= " Order by MDate Asc,MTime Asc"
        datasource = findData_MResult(sSelectString)

        ' A Nothing result leaves the grid with headers and no rows.
        If Not datasource Is Nothing Then


            For Each dr In datasource.Rows
                sResultDate = String.Empty
                sResultTime = String.Empty
                sResultValue1 = String.Empty
                sResultValue2 = String.Empty
                sResultValue3 = String.Empty
                sResultNote = String.Empty
                ' Cells hold preformatted strings, so the grid and the export show the same text.
                sResultDate = PublicFunction.DateFormat(dr("MDate").ToString, MainForm.sDateFormat)
                sResultTime = TimeFormat(dr("MTime").ToString, MainForm.sTimeFormat)
                ' Systolic and diastolic pass through BPValueTransfer with a rounding setting
                ' looked up by the row's meter and parameter type. The unit text from the SBPUnit
                ' setting is appended; pulse below is only converted to Single and labeled with
                ' the BPM string.
                sResultValue1 = BPValueTransfer(Convert.ToSingle(dr("PValue1")), getMeterRound(dr("MeterNo").ToString, CType(Convert.ToInt16(dr("PParasType").ToString), ParasType))) & " " & getUnitString(My.Settings.SBPUnit)
                sResultValue2 = BPValueTransfer(Convert.ToSingle(dr("PValue2")), getMeterRound(dr("MeterNo").ToString, CType(Convert.ToInt16(dr("PParasType").ToString), ParasType))) & " " & getUnitString(My.Settings.SBPUnit)
                sResultValue3 = Convert.ToSingle(dr("PValue3")) & " " & MainForm.Default.rm.GetString("BPM")
                sResultNote = dr("Note").ToString
                Me.BPDataGridView1.Rows.Add(sResultDate, sResultTime, sResultValue1, sResultValue2, sResultValue3, sResultNote)
                ' The record's AutoNo is kept in the new row's Tag, so the row carries its record
                ' key when handed to the edit form.
                BPDataGridView1.Rows(BPDataGridView1.Rows.Count - 1).Tag = dr("AutoNo").ToString
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BPDataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BPDataGridView1.CellDoubleClick
        ' RowIndex is -1 on the header row, so no edit form opens there.
        If e.RowIndex >= 0 Then
            Dim EditForm As New BPResultEditForm(BPDataGridView1.Rows(e.RowIndex))
            EditForm.ShowDialog()
            EditForm.Dispose()
        End If

        ' Runs after every double-click, header included, so any change saved in the edit form
        ' shows in the grid.
        Call Apply_Data(True)
    End Sub

    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BpDataCondition1.Label4.Focus()
        l_ExportStatus.Visible = False
        Apply_Data(True)

        PB_OK.Focus()


    End Sub


    ''' <summary>
    ''' The four mouse handlers swap button images: enter and release show the Select image, press
    ''' shows the Enter image, leaving restores the plain one.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub


    Private Sub PB_OK_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub


    Private Sub PB_OK_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        PB_OK.Image = My.Resources.Button_OK_Select

    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub PB_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.Click

        Dim sDTPStart As Date = BpDataCondition1.DTP_BGFrom.Value.Date
        Dim sDTPEnd As Date = BpDataCondition1.DTP_BGTo.Value.Date
        If Not checkTimeRange(sDTPStart, sDTPEnd) Then
            MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
            Exit Sub
        End If

        ' Focus leaves the condition controls before export, as it does in PB_OK_Click.
        BpDataCondition1.Label4.Focus()
        Dim exportString As String = String.Empty

        Dim dataString As String = String.Empty


        Try
            ' Rebuilding here refreshes both the rows and the header fields from the current
            ' conditions before anything is written.
            Call Apply_Data(False)
            Dim formExport As New Export
            ' Cancelling the dialog shows Export_Fail and writes nothing.
            If formExport.ShowDialog = Windows.Forms.DialogResult.OK Then

                sExFName = formExport.tb_Path.Text
                ' A name ending .csv gets tab separators with quoted formula cells; a .txt name
                ' gets comma separators, with fields that hold a comma quoted.
                Dim bExCSV = sExFName.EndsWith(".csv")
                ' Only names ending .csv or .txt are written; any other name shows Export_Fail. A
                ' non-empty name shorter than four characters makes Substring throw, which the
                ' outer Catch turns into Export_Fail.
                If (sExFName <> String.Empty AndAlso (sExFName.Substring(sExFName.Length - 4, 4) = ".csv")) OrElse (sExFName <> String.Empty AndAlso (sExFName.Substring(sExFName.Length - 4, 4) = ".txt")) Then
                    If Not bExCSV Then
                        sDelimiter = ","

                        dataString = hUserID & sDelimiter _
                        & hUserName & sDelimiter _
                        & hDate & sDelimiter _
                        & hTime & sDelimiter _
                        & hSys & sDelimiter _
                        & hDia & sDelimiter _
                        & hPulse & sDelimiter _
                        & hNote

                        exportString &= dataString & Environment.NewLine

                        ' RowCount includes every grid row, so one line is written per queried
                        ' record, in grid order.
                        For i As Integer = 0 To BPDataGridView1.RowCount - 1 Step 1
                            dataString = String.Empty

                            dataString &= CsvField(UserID) & sDelimiter
                            dataString &= CsvField(UserName) & sDelimiter
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Date").Value.ToString) & sDelimiter
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Time").Value.ToString) & sDelimiter
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Value1").Value.ToString) & sDelimiter
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Value2").Value.ToString) & sDelimiter
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Value3").Value.ToString) & sDelimiter
                            ' Note line breaks become spaces so each record stays on a single
                            ' output line.
                            dataString &= CsvField(BPDataGridView1.Rows(i).Cells("MR_Note").Value.ToString.Trim.Replace(vbNewLine, " "))

                            exportString &= dataString & Environment.NewLine
                        Next
                    Else
                        sDelimiter = vbTab

                        dataString = hUserID & sDelimiter _
                        & hUserName & sDelimiter _
                        & hDate & sDelimiter _
                        & hTime & sDelimiter _
                        & hSys & sDelimiter _
                        & hDia & sDelimiter _
                        & hPulse & sDelimiter _
                        & hNote

                        exportString &= dataString & Environment.NewLine

                        For i As Integer = 0 To BPDataGridView1.RowCount - 1 Step 1
                            dataString = String.Empty

                            ' Each value is wrapped as a formula, so a grid value 120 is written
                            ' as ="120". A spreadsheet then shows the literal text rather than
                            ' reinterpreting it as a number or date. These lines also end with a
                            ' trailing tab after the note.
                            dataString &= "=""" & UserID & """" & sDelimiter
                            dataString &= "=""" & UserName & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Date").Value.ToString & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Time").Value.ToString & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Value1").Value.ToString & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Value2").Value.ToString & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Value3").Value.ToString & """" & sDelimiter
                            dataString &= "=""" & BPDataGridView1.Rows(i).Cells("MR_Note").Value.ToString.Trim.Replace(vbNewLine, " ") & """" & sDelimiter

                            exportString &= dataString & Environment.NewLine
                        Next

                    End If
                    Try
                        ' The file is overwritten, not appended, and is written as UTF-16 text.
                        Using sw As StreamWriter = New StreamWriter(sExFName, False, Encoding.Unicode, 512)
                            sw.Write(exportString)
                        End Using
                        Me.l_ExportStatus.Visible = True
                        Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_OK")
                        Exit Try
                    Catch ioExc As System.IO.IOException
                        ' Only the low 16 bits of the exception's HRESULT are tested; when they
                        ' equal 32, the failure message gets the Export_ErrMsg detail appended.
                        If (System.Runtime.InteropServices.Marshal.GetHRForException(ioExc) And 65535) = 32 Then
                            Me.l_ExportStatus.Visible = True
                            Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail") & "( " & MainForm.Default.rm.GetString("Export_ErrMsg") & " )"
                        Else
                            Me.l_ExportStatus.Visible = True
                            Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                        End If
                        Exit Try
                    Catch exc As Exception
                        Me.l_ExportStatus.Visible = True
                        Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                        Exit Try
                    End Try
                Else
                    Me.l_ExportStatus.Visible = True
                    Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                End If
            Else
                Me.l_ExportStatus.Visible = True
                Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
            End If
            formExport.Dispose()
        Catch
            Me.l_ExportStatus.Visible = True
            Me.l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
        End Try
        ' Focus returns to the export button whether the export succeeded or failed.
        PB_Export.Focus()
    End Sub

    Private Sub PB_Export_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
        ' Export button images follow the same pattern as PB_OK, using the AddNew image set.
        PB_Export.Image = My.Resources.Button_AddNew_Enter

    End Sub

    Private Sub PB_Export_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.MouseEnter
        PB_Export.Image = My.Resources.Button_AddNew_Select
    End Sub

    Private Sub PB_Export_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.MouseLeave
        PB_Export.Image = My.Resources.Button_AddNew

    End Sub

    Private Sub PB_Export_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseUp
        PB_Export.Image = My.Resources.Button_AddNew_Select
    End Sub
End Class
