''' <summary>
''' Shows the current user's measurement results in a grid, filtered by date range, parameter
''' subtype and meter slot, and exports the shown rows to a text file. Apply_Data is the one loader:
''' it checks the dates, rebuilds the grid columns with localized headers, builds a WHERE clause for
''' findData_MResult and adds one row per returned record. Form load, the query button and closing
''' the edit dialog opened by double-click all reload through it. Export calls it first, so the
''' header strings and rows it writes are fresh. The bIsShowMessageBox flag is set by the loader and
''' by export, and read by both buttons' MouseUp handlers to pick the image a button shows
''' afterwards.
''' </summary>
Public Class BGDataList

#Region "匯出功能宣告"
    ''' <summary>
    ''' sExFName keeps the last path chosen in the export dialog; sDelimiter starts as a tab but is
    ''' overwritten on every export according to the file extension.
    ''' </summary>
    Private sExFName As String = "", sDelimiter As String = vbTab
    ''' <summary>
    ''' Copied once in the constructor; export writes this UserID into the first field of every data
    ''' line.
    ''' </summary>
    Private UserID As String = "", UserName As String = ""
#End Region
    ''' <summary>
    ''' True after the date-range message box or after any export ends; the next MouseUp on either
    ''' button consumes it and resets that button to its plain image.
    ''' </summary>
    Private bIsShowMessageBox As Boolean
    ''' <summary>
    ''' Refilled from the resources on every Apply_Data call and reused by export for its header
    ''' line; hUserID appears only in the export, since the grid has no user column.
    ''' </summary>
    Private hUserID, hUserName, hDate, hTime, hParasType, hValue, hValue2, hSlot, hNote As String
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = dr_Now_UserProfile("UserID").ToString()
        UserName = dr_Now_UserProfile("UserName").ToString()
    End Sub

#Region "BG 資料"

    Private Sub BGDataList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The condition combo boxes must be filled before Apply_Data, which reads their
        ' SelectedValue.
        BgDataCondition1.addComboBoxData()
        Apply_Data(True)
        ' The status label stays hidden until an export reports a result.
        l_ExportStatus.Visible = False
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BGDataList.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
        TT_BGDataList.SetToolTip(PB_Export, MainForm.rm.GetString("Button_Export"))
    End Sub
    ''' <summary>
    ''' Returns False only when the date check fails, after clearing the rows and showing a message;
    ''' otherwise it returns True, even when nothing matches. bShow sets grid visibility, and export
    ''' passes False.
    ''' </summary>
    Private Function Apply_Data(ByVal bShow As Boolean) As Boolean
        bIsShowMessageBox = False
        Me.Focus()
        ' When the range is "All", the date pickers are ignored both here and when the query is
        ' built.
        If Convert.ToInt16(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All Then
            If Not checkTimeRange(BgDataCondition1.DTP_BGFrom.Value.Date, BgDataCondition1.DTP_BGTo.Value.Date) Then
                MessageBox.Show(MainForm.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
                BGDataGridView1.Rows.Clear()
                bIsShowMessageBox = True
                Return False
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        BGDataGridView1.Rows.Clear()
        ' Columns are dropped and added again on each call, so the headers follow the current
        ' resource language.
        BGDataGridView1.Columns.Clear()
        BGDataGridView1.Visible = bShow
        Dim DFrom, DTo As Date
        Dim iSlotType As Integer
        Dim selectSql As String
        DFrom = BgDataCondition1.DTP_BGFrom.Value.Date
        DTo = BgDataCondition1.DTP_BGTo.Value.Date
        iSlotType = Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)

        hUserID = MainForm.rm.GetString("UserProfile_UserID")
        hUserName = MainForm.rm.GetString("UserName")
        hDate = MainForm.rm.GetString("Date")
        hTime = MainForm.rm.GetString("Time")
        hParasType = MainForm.rm.GetString("Parameter_Type")
        hValue = MainForm.rm.GetString("DownLoad_DataGridView_Value")
        hValue2 = MainForm.rm.GetString("MPShow_HCT")
        hSlot = MainForm.rm.GetString("Gen") + "/" + MainForm.rm.GetString("AC") + "/" + MainForm.rm.GetString("PC")
        hNote = MainForm.rm.GetString("Note")

        BGDataGridView1.Columns.Add("MR_Date", hDate)
        BGDataGridView1.Columns.Add("MR_Time", hTime)
        BGDataGridView1.Columns.Add("MR_ParameterType", hParasType)
        BGDataGridView1.Columns.Add("MR_Value1", hValue)
        BGDataGridView1.Columns.Add("MR_Value2", hValue2)
        BGDataGridView1.Columns.Add("slot", hSlot)
        ' This hidden column keeps the raw PMeterSlotType number beside the localized slot text,
        ' so the number travels with the row handed to BGResultEditForm.
        BGDataGridView1.Columns.Add("slotValue", "")
        BGDataGridView1.Columns("slotValue").Visible = False
        BGDataGridView1.Columns.Add("MR_Note", hNote)

        BGDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = getOSDateFormat()  '將日期格式, 改成讀取OS日期格式

        BGDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = getOSTimeFormat()      '將時間格式, 改成可以讀取OS時間格式
        BGDataGridView1.Columns("MR_Date").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture
        BGDataGridView1.Columns("MR_Time").DefaultCellStyle.FormatProvider = MainForm.OriginalCulture

        ' Example: UserNo 7, subtype 99, range All and slot All give " where UserNo = 7 and
        ' (PParasType = 3 or PParasType = " plus ParasType.MP, then the QC exclusion and the
        ' ordering.
        selectSql = " where UserNo = " & dr_Now_UserProfile("UserNo").ToString & " and (PParasType = 3 or PParasType = " & ParasType.MP & ")"
        ' A subtype value of 99 adds no subtype filter. Any other value is mapped through
        ' DB_MP_Convert2_DLL before it is compared.
        If Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue) <> 99 Then
            selectSql = selectSql & " and PParasSubType = " & DB_MP_Convert2_DLL(Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))
        End If

        If Convert.ToInt16(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All Then
            ' Both bounds are inclusive and use only the date part, formatted by
            ' DateTime2String_Date.
            selectSql = selectSql & " and MDate >= '" & DateTime2String_Date(DFrom) & "' and MDate <= '" & DateTime2String_Date(DTo) & "'"
        End If

        If iSlotType <> MeterSlotType.All Then
            selectSql = selectSql & " and PMeterSlotType = " & Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)
        End If
        ' The QC slot is excluded even when "All" slots is chosen.
        selectSql = selectSql & " and PMeterSlotType != " & MeterSlotType.QC
        ' Newest first: by date, then by time within a date.
        selectSql = selectSql & " Order by MDate Desc,MTime Desc"
        Dim dt As DataTable
        dt = findData_MResult(selectSql)
        ' A Nothing result leaves the grid with its headers and no rows.
        If Not dt Is Nothing Then
            For Each dr As DataRow In dt.Rows
                Dim _date As String = String.Empty
                Dim _time As String = String.Empty
                Dim _ParasType As String = String.Empty
                Dim _Value1 As String = String.Empty
                Dim _Value2 As String = String.Empty
                Dim _slot As String = String.Empty
                Dim _GenValue As String = String.Empty
                Dim _Note As String = String.Empty
                _date = PublicFunction.DateFormat(dr("MDate").ToString, MainForm.sDateFormat)
                _time = TimeFormat(dr("MTime").ToString, MainForm.sTimeFormat)
                _ParasType = getParasTypeName(Convert.ToInt16(dr("PParasType")), Convert.ToInt16(dr("PParasSubType")))
                ' A PMeasuredStatus other than Normal, Lo or Hi leaves _Value1 empty.
                If Convert.ToInt16(dr("PMeasuredStatus")) = MeasuredStatus.Normal Then
                    _Value1 = MP_Value(dr("MeterNo").ToString, dr("PParasSubType").ToString, dr("PValue1"), CType(Convert.ToInt16(dr("PParasType").ToString), ParasType))
                ElseIf Convert.ToInt16(dr("PMeasuredStatus")) = MeasuredStatus.Lo Then
                    _Value1 = MainForm.rm.GetString("Meter_display_low")
                ElseIf Convert.ToInt16(dr("PMeasuredStatus")) = MeasuredStatus.Hi Then
                    _Value1 = MainForm.rm.GetString("Meter_display_Hi")
                End If

                If Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Normal Then
                    ' The second value uses SMPType as its subtype but still takes the record's
                    ' PParasType.
                    _Value2 = MP_Value(dr("MeterNo").ToString, dr("SMPType").ToString, dr("SValue1"), CType(Convert.ToInt16(dr("PParasType").ToString), ParasType))
                ElseIf Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Lo Then
                    _Value2 = MainForm.rm.GetString("Meter_display_low")
                ElseIf Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Hi Then
                    _Value2 = MainForm.rm.GetString("Meter_display_Hi")
                Else
                    _Value2 = String.Empty
                End If


                _slot = MeterSlotType2Lang(Convert.ToInt16(dr("PMeterSlotType")))
                _Note = dr("Note").ToString
                ' Repeats the SQL exclusion of QC rows for each record.
                If Convert.ToInt16(dr("PMeterSlotType")) <> MeterSlotType.QC Then
                    BGDataGridView1.Rows.Add(_date, _time, _ParasType, _Value1, _Value2, _slot, dr("PMeterSlotType").ToString, _Note)
                    ' The row Tag holds the record's AutoNo as a string.
                    BGDataGridView1.Rows(BGDataGridView1.Rows.Count - 1).Tag = dr("AutoNo").ToString
                End If
            Next
        End If

        Me.Cursor = Cursors.Default
        Return True
    End Function

#End Region

    Private Sub BGDataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BGDataGridView1.CellDoubleClick
        ' RowIndex is -1 for the header row. No dialog opens then, but the reload below still
        ' runs.
        If e.RowIndex >= 0 Then
            Dim _BGResultEditForm As BGResultEditForm = New BGResultEditForm(BGDataGridView1.Rows(e.RowIndex))
            _BGResultEditForm.ShowDialog()
            _BGResultEditForm.Dispose()

        End If
        ' Reloads after every double-click, so changes made in the edit form appear in the grid.
        Apply_Data(True)
    End Sub

#Region "確定/匯出按鈕"
    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        ' After a message box or an export, MouseUp shows the plain image instead of the hover
        ' image and clears the flag.
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_OK.Image = My.Resources.Button_OK
            Exit Sub
        End If
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BgDataCondition1.Label3.Focus()
        ' Hides the previous export result when a new query runs.
        l_ExportStatus.Visible = False
        Apply_Data(True)
        PB_OK.Focus()
    End Sub

    Private Sub PB_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.Click
        BgDataCondition1.Label3.Focus()
        Dim sBufStr As String = String.Empty
        Dim stTmp As String = String.Empty
        Try
            ' On a bad date range the message was already shown by Apply_Data; export then stops
            ' without setting any status text. The grid is hidden here because False is passed.
            If Not Apply_Data(False) Then
                Exit Sub
            End If
            Dim dlgExport As New Export
            ' Cancelling the dialog is reported as Export_Fail.
            If dlgExport.ShowDialog() = DialogResult.OK Then
                sExFName = dlgExport.tb_Path.Text

                ' The delimiter depends on whether the path ends with ".csv", as the check below
                ' does; a ".txt" path gets commas, with fields that hold a comma quoted.
                Dim bCSV As Boolean = sExFName.EndsWith(".csv")
                ' Example: "d:\r.csv" gives tabs, "d:\r.txt" gives commas, and "d:\r.CSV" matches
                ' neither case-sensitive check, so it reports Export_Fail. A path shorter than
                ' four characters makes Substring throw, and the outer Catch reports the failure.
                If (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".csv") OrElse (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".txt") Then ' 副檔名為 ".csv" 時
                    Dim iRow As Integer, iCol As Int16
                    Dim sw As System.IO.StreamWriter
                    If bCSV = False Then
                        sDelimiter = ","
                        ' The header line has eight fields in the same order as the data fields
                        ' written below.
                        stTmp = hUserID & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hParasType & sDelimiter & _
                                hValue & sDelimiter & hValue2 & sDelimiter & hSlot & sDelimiter & hNote

                        sBufStr = sBufStr & stTmp & Environment.NewLine
                        For iRow = 0 To BGDataGridView1.RowCount - 1
                            stTmp = String.Empty
                            stTmp = stTmp & CsvField(UserID) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_Date").Value.ToString) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_Time").Value.ToString) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_ParameterType").Value.ToString.Trim) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_Value1").Value.ToString.Trim) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_Value2").Value.ToString.Trim) & sDelimiter
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("slot").Value.ToString.Trim) & sDelimiter
                            ' Line breaks inside a note become spaces, so each record stays on one
                            ' line.
                            stTmp = stTmp & CsvField(BGDataGridView1.Rows(iRow).Cells("MR_Note").Value.ToString.Trim.Replace(vbCrLf, " "))

                            sBufStr = sBufStr & stTmp & Environment.NewLine
                        Next
                    Else
                        sDelimiter = vbTab
                        stTmp = hUserID & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hParasType & sDelimiter & _
                                hValue & sDelimiter & hValue2 & sDelimiter & hSlot & sDelimiter & hNote

                        sBufStr = sBufStr & stTmp & Environment.NewLine
                        For iRow = 0 To BGDataGridView1.RowCount - 1
                            stTmp = String.Empty
                            ' A spreadsheet evaluates ="…" as a text formula, so the cell keeps
                            ' the string as written. Parameter type and the second value are not
                            ' wrapped this way.
                            stTmp = stTmp & "=""" & UserID & """" & sDelimiter
                            stTmp = stTmp & "=""" & BGDataGridView1.Rows(iRow).Cells("MR_Date").Value.ToString & """" & sDelimiter
                            stTmp = stTmp & "=""" & BGDataGridView1.Rows(iRow).Cells("MR_Time").Value.ToString & """" & sDelimiter
                            stTmp = stTmp & BGDataGridView1.Rows(iRow).Cells("MR_ParameterType").Value.ToString.Trim & sDelimiter
                            stTmp = stTmp & "=""" & BGDataGridView1.Rows(iRow).Cells("MR_Value1").Value.ToString.Trim & """" & sDelimiter
                            stTmp = stTmp & BGDataGridView1.Rows(iRow).Cells("MR_Value2").Value.ToString.Trim & sDelimiter
                            stTmp = stTmp & "=""" & BGDataGridView1.Rows(iRow).Cells("slot").Value.ToString.Trim & """" & sDelimiter
                            stTmp = stTmp & "=""" & BGDataGridView1.Rows(iRow).Cells("MR_Note").Value.ToString.Trim.Replace(vbCrLf, " ") & """" & sDelimiter

                            sBufStr = sBufStr & stTmp & Environment.NewLine
                        Next
                    End If
                    Try
                        ' The whole buffer is built first, then written in one call. False
                        ' overwrites an existing file, and Encoding.Unicode writes UTF-16 with a
                        ' byte-order mark.
                        sw = New System.IO.StreamWriter(sExFName, False, System.Text.Encoding.Unicode, 512)
                        Using (sw)
                            sw.Write(sBufStr)
                        End Using
                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.rm.GetString("Export_OK")
                    Catch oEx As System.IO.IOException
                        ' When the low 16 bits of the exception's HRESULT equal 32, the
                        ' Export_ErrMsg text is added to the failure message; other I/O errors
                        ' show only Export_Fail.
                        If (System.Runtime.InteropServices.Marshal.GetHRForException(oEx) And 65535) = 32 Then
                            l_ExportStatus.Visible = True
                            l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail") & "( " & MainForm.rm.GetString("Export_ErrMsg") & " )"
                        Else
                            l_ExportStatus.Visible = True
                            l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
                        End If
                    Catch
                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
                    End Try
                Else
                    l_ExportStatus.Visible = True
                    l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
                End If
            Else
                l_ExportStatus.Visible = True
                l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
            End If
            dlgExport.Dispose()
        Catch
            l_ExportStatus.Visible = True
            l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
        End Try
        ' Set after every outcome, so the next MouseUp on a button shows its plain image.
        bIsShowMessageBox = True
        PB_Export.Focus()
    End Sub

    Private Sub PB_Export_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
        PB_Export.Image = My.Resources.Button_AddNew_Enter
    End Sub

    Private Sub PB_Export_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.MouseEnter
        PB_Export.Image = My.Resources.Button_AddNew_Select
    End Sub

    Private Sub PB_Export_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.MouseLeave
        PB_Export.Image = My.Resources.Button_AddNew
    End Sub

    Private Sub PB_Export_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseUp
        ' Same pattern as PB_OK_MouseUp: consumes the flag and shows the plain image.
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_Export.Image = My.Resources.Button_AddNew
            Exit Sub
        End If
        PB_Export.Image = My.Resources.Button_AddNew_Select
    End Sub
#End Region

End Class
