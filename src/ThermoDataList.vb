''' <summary>
''' Lists the signed-in user's stored measurement results of one parameter type in a grid, filtered
''' by the date and time conditions in BpDataCondition1, and writes them to a ".txt" or ".csv" file.
''' Load and the query button call Apply_Data, which rebuilds the grid columns, sets the localized
''' header fields and fills one row per database record. The export handler calls Apply_Data first,
''' then reads the refreshed grid rows and those header fields, so it depends on that call order. A
''' double-click opens an edit dialog on the row and then reloads the grid.
''' </summary>
Public Class ThermoDataList
    ''' <summary>
    ''' Localized column titles, set on every Apply_Data call and reused as the export header line;
    ''' they hold Nothing until Apply_Data has run.
    ''' </summary>
    Private hUserID As String
    Private hUserName As String
    Private hDate As String
    Private hTime As String
    Private hThermo As String
    Private hNote As String

    ''' <summary>
    ''' Path taken from the export dialog on the last export.
    ''' </summary>
    Private sExFName As String = ""
    ''' <summary>
    ''' Overwritten on each export: "," for ".txt" and a tab for ".csv".
    ''' </summary>
    Private sDelimiter As String = vbTab
    ''' <summary>
    ''' Captured once in the constructor from dr_Now_UserProfile and written into every exported
    ''' row, so a later profile change is not reflected while this form is open.
    ''' </summary>
    Dim UserID As String = ""
    Dim UserName As String = ""

    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = dr_Now_UserProfile("UserID").ToString()
        UserName = dr_Now_UserProfile("UserName").ToString()

    End Sub

    ''' <summary>
    ''' Fills the condition combo boxes before the first query, so Apply_Data reads populated range
    ''' selectors.
    ''' </summary>
    Private Sub ThermoDataList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BpDataCondition1.addComboBoxData()
        Apply_Data(True)
        l_ExportStatus.Visible = False
        'Update ToolTip
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_ThermoDataList.SetToolTip(PB_OK, MainForm.Default.rm.GetString("Button_Query"))
        TT_ThermoDataList.SetToolTip(PB_Export, MainForm.Default.rm.GetString("Button_Export"))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Apply_Data(True)
    End Sub

    ''' <summary>
    ''' Validates the date range, builds a where-clause for findData_MResult from the current
    ''' conditions and reloads the grid; bShow only sets grid visibility, and the export uses False
    ''' to refresh the rows without showing them.
    ''' </summary>
    Private Sub Apply_Data(ByVal bShow As Boolean)
        If Not checkTimeRange(BpDataCondition1.DTP_BGFrom.Value.Date, BpDataCondition1.DTP_BGTo.Value.Date) Then
            MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ' Columns are cleared as well as rows so each call re-adds them with the current localized
        ' titles, rather than adding duplicates.
        ThermoDataGridView1.Rows.Clear()
        ThermoDataGridView1.Columns.Clear()
        ThermoDataGridView1.Visible = bShow
        Dim dDateFrom As Date
        Dim dDateTo As Date
        Dim dTimeFrom As Date
        Dim dTimeTo As Date

        dDateFrom = BpDataCondition1.DTP_BGFrom.Value.Date
        dDateTo = BpDataCondition1.DTP_BGTo.Value.Date

        dTimeFrom = BpDataCondition1.DateTimePicker1.Value
        dTimeTo = BpDataCondition1.DateTimePicker2.Value

        hUserID = MainForm.Default.rm.GetString("UserProfile_UserID") 'userid
        hUserName = MainForm.Default.rm.GetString("UserName") 'user_name
        hDate = MainForm.Default.rm.GetString("Date")
        hTime = MainForm.Default.rm.GetString("Time")
        ' The value title carries the unit from the SThermoUnit setting in brackets, matching the
        ' unit the values are converted to below.
        hThermo = MainForm.Default.rm.GetString("DownLoad_DataGridView_Value") & "(" & getUnitString(My.Settings.SThermoUnit) & ")"
        hNote = MainForm.Default.rm.GetString("Note")

        ThermoDataGridView1.Columns.Add("MR_Date", hDate)
        ThermoDataGridView1.Columns.Add("MR_Time", hTime)
        ThermoDataGridView1.Columns.Add("MR_Value1", hThermo)
        ThermoDataGridView1.Columns.Add("MR_Note", hNote)


        ' Date and time cells are formatted with the OS patterns under the culture held in
        ' MainForm.OriginalCulture.
        ThermoDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = getOSDateFormat()
        ThermoDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = getOSTimeFormat()
        ThermoDataGridView1.Columns("MR_Date").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture
        ThermoDataGridView1.Columns("MR_Time").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture


        ' The clause starts with " where" and is passed whole to findData_MResult; it always
        ' limits rows to the current user's UserNo and the IRT parameter type.
        Dim sqlcmd As String = " where UserNo = " & dr_Now_UserProfile("UserNo").ToString & " and PParasType = " & ParasType.IRT
        ' When the range value is All, no date bounds are added and all dates are listed.
        If Convert.ToInt16(BpDataCondition1.CB_DataRange.SelectedValue) <> DateRange.All Then
            ' Both bounds are inclusive and compared against the text produced by
            ' DateTime2String_Date, so only the date part of each picker is used.
            sqlcmd &= " and MDate >= '" & DateTime2String_Date(dDateFrom) & "' and MDate <= '" & DateTime2String_Date(dDateTo) & "'"
        End If
        ' Index 0 of the time-range combo applies no time filter; any other index limits MTime to
        ' the two time pickers, both ends inclusive.
        If BpDataCondition1.CB_TimeRange.SelectedIndex <> 0 Then
            sqlcmd &= " and MTime >= '" & DateTime2String_Time(dTimeFrom) & "' and MTime <= '" & DateTime2String_Time(dTimeTo) & "'"
        End If
        sqlcmd &= " and PMeterSlotType != " & MeterSlotType.Lancet

        ' Newest first: by date descending, then by time descending within a date.
        sqlcmd &= " Order by MDate Desc,MTime Desc"

        Dim rgDt As DataTable = findData_MResult(sqlcmd)
        '顯示資料

        If rgDt IsNot Nothing Then
            ' A Nothing table from findData_MResult leaves the grid with headers and no rows.
            For Each rgData As DataRow In rgDt.Rows
                Dim str_Date As String = String.Empty
                Dim str_Time As String = String.Empty
                Dim str_Value As String = String.Empty
                Dim str_Note As String = String.Empty

                str_Date = PublicFunction.DateFormat(rgData("MDate").ToString(), MainForm.sDateFormat)
                str_Time = TimeFormat(rgData("MTime").ToString(), MainForm.sTimeFormat)
                ' The stored PValue1 is passed through ThermoValueTransfer with the rounding that
                ' getMeterRound returns for that record's meter and parameter type, so rows from
                ' different meters may show different precision.
                str_Value = ThermoValueTransfer(Convert.ToSingle(rgData("PValue1")), getMeterRound(rgData("MeterNo").ToString(), Convert.ToInt16(rgData("PParasType").ToString()))).ToString()
                str_Note = rgData("Note").ToString()

                ThermoDataGridView1.Rows.Add(str_Date, str_Time, str_Value, str_Note)
                ' The record's AutoNo is kept in the row Tag; the edit form receives the whole
                ' row.
                ThermoDataGridView1.Rows(ThermoDataGridView1.Rows.Count - 1).Tag = rgData("AutoNo").ToString
            Next
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The grid is reloaded after any double-click, including on the header row (RowIndex -1), so
    ''' edits made in the dialog show at once.
    ''' </summary>
    Private Sub ThermoDataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ThermoDataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then
            Dim EditForm As New ThermoResultEditForm(ThermoDataGridView1.Rows(e.RowIndex))
            EditForm.ShowDialog()
            EditForm.Dispose()
        End If
        Apply_Data(True)
    End Sub

    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        ' Focus moves to a label before the query, taking it off the condition controls.
        BpDataCondition1.Label4.Focus()
        l_ExportStatus.Visible = False
        Apply_Data(True)
        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' PB_OK's image follows the pointer: Select on hover and release, Enter while pressed, the
    ''' plain image on leave.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    ''' <summary>
    ''' Export repeats the date check, refreshes the grid hidden, asks for a path, then builds the
    ''' whole file text in memory before writing it in one go.
    ''' </summary>
    Private Sub PB_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.Click
        If Not checkTimeRange(BpDataCondition1.DTP_BGFrom.Value.Date, BpDataCondition1.DTP_BGTo.Value.Date) Then
            MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
            Exit Sub
        End If
        BpDataCondition1.Label4.Focus()
        Dim strExportContent As String = String.Empty
        Dim strLine As String = String.Empty
        Try
            ' Exported rows come from the grid as just reloaded, so they match the current
            ' conditions and not what was last shown.
            Apply_Data(False)

            Dim ExportDlg As Export = New Export()

            If ExportDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sExFName = ExportDlg.tb_Path.Text
                ' bExCSV is true only for a name ending ".csv". A ".txt" file gets comma-separated
                ' fields, quoted where they hold a comma, and a ".csv" file gets tab-separated fields
                ' each wrapped as ="..." so a spreadsheet keeps them as literal text.
                Dim bExCSV As Boolean = sExFName.EndsWith(".csv")
                ' AndAlso binds tighter than OrElse, so the path must be non-empty and end in
                ' ".csv" or ".txt"; the check is case-sensitive, so "a.TXT" fails, and a path
                ' shorter than four characters makes Substring throw, which the outer Catch
                ' reports as Export_Fail.
                If sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".csv" OrElse sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".txt" Then
                    '標題
                    If bExCSV = False Then
                        sDelimiter = ","

                        ' Header titles are joined as they are, without CsvField.
                        strLine = hUserID & sDelimiter & hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hThermo & sDelimiter & hNote

                        strExportContent += strLine + Environment.NewLine '換行
                        '內容資料
                        For k As Integer = 0 To ThermoDataGridView1.RowCount - 1
                            strLine = String.Empty
                            strLine += CsvField(UserID) & sDelimiter
                            strLine += CsvField(UserName) & sDelimiter
                            strLine += CsvField(ThermoDataGridView1.Rows(k).Cells("MR_Date").Value.ToString) & sDelimiter
                            strLine += CsvField(ThermoDataGridView1.Rows(k).Cells("MR_Time").Value.ToString) & sDelimiter
                            strLine += CsvField(ThermoDataGridView1.Rows(k).Cells("MR_Value1").Value.ToString) & sDelimiter
                            ' The note is trimmed and its CRLF pairs become spaces so each record
                            ' stays on one line.
                            strLine += CsvField(ThermoDataGridView1.Rows(k).Cells("MR_Note").Value.ToString.Trim.Replace(vbCrLf, " "))

                            strExportContent += strLine + Environment.NewLine '換行
                        Next

                    Else
                        sDelimiter = vbTab

                        strLine = hUserID & sDelimiter & hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hThermo & sDelimiter & hNote

                        strExportContent += strLine + Environment.NewLine '換行

                        For k As Integer = 0 To ThermoDataGridView1.RowCount - 1
                            strLine = String.Empty
                            ' Each value is written without escaping any double quotes inside it.
                            strLine += "=""" & UserID & """" & sDelimiter
                            strLine += "=""" & UserName & """" & sDelimiter
                            strLine += "=""" & ThermoDataGridView1.Rows(k).Cells("MR_Date").Value.ToString & """" & sDelimiter
                            strLine += "=""" & ThermoDataGridView1.Rows(k).Cells("MR_Time").Value.ToString & """" & sDelimiter
                            strLine += "=""" & ThermoDataGridView1.Rows(k).Cells("MR_Value1").Value.ToString & """" & sDelimiter
                            strLine += "=""" & ThermoDataGridView1.Rows(k).Cells("MR_Note").Value.ToString.Trim.Replace(vbCrLf, " ") & """" & sDelimiter

                            strExportContent += strLine + Environment.NewLine '換行
                        Next
                    End If
                    Try
                        ' False overwrites any existing file; the text is written as UTF-16
                        ' (Encoding.Unicode) with a 512-byte buffer.
                        Using sw As New IO.StreamWriter(sExFName, False, System.Text.Encoding.Unicode, 512)
                            sw.Write(strExportContent)
                        End Using
                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_OK")
                    Catch ioEx As IO.IOException
                        ' When the low 16 bits of the exception's HRESULT equal 32, the status
                        ' adds the Export_ErrMsg text; any other IOException shows plain
                        ' Export_Fail.
                        If (System.Runtime.InteropServices.Marshal.GetHRForException(ioEx) And 65535) = 32 Then
                            l_ExportStatus.Visible = True
                            l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail") & "( " & MainForm.Default.rm.GetString("Export_ErrMsg") & " )"
                        Else
                            l_ExportStatus.Visible = True
                            l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                        End If
                    Catch ex As Exception
                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                    End Try
                Else
                    l_ExportStatus.Visible = True
                    l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
                End If
            Else
                ' Cancelling the dialog is reported the same way as a failed write.
                l_ExportStatus.Visible = True
                l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
            End If
            ExportDlg.Dispose()
        Catch
            ' Reached by any exception not caught above, including one from Apply_Data or from
            ' reading a grid cell.
            l_ExportStatus.Visible = True
            l_ExportStatus.Text = MainForm.Default.rm.GetString("Export_Fail")
        End Try
        PB_Export.Focus()
    End Sub

    ''' <summary>
    ''' PB_Export's image follows the pointer: Select on hover and release, Enter while pressed, the
    ''' plain image on leave.
    ''' </summary>
    Private Sub PB_Export_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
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
