' Provides the count panel of a meter download. UpdateCombox resolves the meter number and fills
' the count choices for the connected meter, DownloadCount turns the selection into a record
' count, and ShowData turns the downloaded table into grid rows. ShowData also checks each record
' against the database for the current user and meter and adds any that are not yet stored, so
' showing the data is also what saves it. UpdateCombox must run before ShowData, because the meter
' number it sets drives the rounding, formatting and database calls.
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel


Public Class UC_Download_Step3
    ''' <summary>
    ''' Both are set by UpdateCombox; sMeterNo is the key that ShowData passes to rounding, value
    ''' formatting and the database lookups.
    ''' </summary>
    Dim sMeterID As String = ""
    Dim sMeterNo As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub
 
    Private Sub UC_Download_Step3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lb_DownloadCount.Text = MainForm.Default.rm.GetString("DownLoad_Step3_Label")
    End Sub
    Friend Sub UpdateCombox(ByVal MeterID As String)
        Me.sMeterID = MeterID
        sMeterNo = PublicFunction.getMeterNo(sMeterID)
        CBox1.Items.Clear()
        CBox1.Items.Add("1")
        CBox1.Items.Add("5")
        CBox1.Items.Add("10")
        ' These two meter IDs are offered only 1, 5 or 10 records; every other ID also gets the
        ' larger counts and the all-records entry.
        If MeterID <> "TD1261" And MeterID <> "TD1119" Then
            CBox1.Items.Add("20")
            CBox1.Items.Add("30")
            CBox1.Items.Add("50")
            CBox1.Items.Add("100")
            CBox1.Items.Add(MainForm.Default.rm.GetString("RAll"))
        End If
        ' The grid stays hidden until ShowData has rows to show.
        DGView1.Visible = False
    End Sub
    Friend Function DownloadCount() As Integer
        Dim iCount As Integer = 0
        ' The all-records entry maps to a fixed 2000, and blank text gives 0, which UC_DownLoad
        ' treats as no choice made.
        If CBox1.Text = MainForm.Default.rm.GetString("RAll") Then
            iCount = 2000
        ElseIf CBox1.Text.Trim() <> "" Then
            ' The text is parsed as Int32 and then narrowed to Int16, so "10" gives 10, text that
            ' is not a whole number throws FormatException, and anything above 32767 throws
            ' OverflowException.
            iCount = Convert.ToInt16(Convert.ToInt32(CBox1.Text))
        End If
        Return iCount
    End Function
    Friend Sub ShowData(ByVal DT As DataTable)
        ' Rows are cleared on every call, so a Nothing or empty table leaves the grid empty.
        DGView1.Rows.Clear()
        If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
            DGView1.ReadOnly = True
            DGView1.AllowUserToAddRows = False
            DGView1.AllowUserToDeleteRows = False
            DGView1.RowHeadersVisible = False
            ' There are six columns: running number, date, time, main value, second value and save
            ' state. The date and time columns use the OS formats with the original culture.
            DGView1.ColumnCount = 6
            DGView1.Columns(0).Name = MainForm.Default.rm.GetString("DownLoad_DataGridView_NO")
            DGView1.Columns(1).Name = MainForm.Default.rm.GetString("Date")
            DGView1.Columns(2).Name = MainForm.Default.rm.GetString("Time")
            DGView1.Columns(3).Name = MainForm.Default.rm.GetString("DownLoad_DataGridView_Value")
            DGView1.Columns(4).Name = MainForm.Default.rm.GetString("MPShow_HCT")
            DGView1.Columns(5).Name = MainForm.Default.rm.GetString("DownLoad_DataGridView_State")
            DGView1.Columns(0).Width = 40
            DGView1.Columns(1).Width = 100
            DGView1.Columns(2).Width = 100
            DGView1.Columns(1).DefaultCellStyle.Format = PublicFunction.getOSDateFormat
            DGView1.Columns(2).DefaultCellStyle.Format = PublicFunction.getOSTimeFormat
            DGView1.Columns(1).DefaultCellStyle.FormatProvider = MainForm.OriginalCulture
            DGView1.Columns(2).DefaultCellStyle.FormatProvider = MainForm.OriginalCulture
            DGView1.Visible = True
            Dim iCount As Integer = 0
            Dim sSaveDTime As String
            For Each eachRow As DataRow In DT.Rows
                ' The save timestamp is taken for each row, so rows saved in one call can carry
                ' different times if the loop crosses a second boundary.
                sSaveDTime = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") 
                Dim sDate As String = PublicFunction.DateFormat(eachRow.Item("MDate").ToString(), MainForm.sDateFormat)
                Dim sTime As String = PublicFunction.TimeFormat(eachRow.Item("MTime").ToString(), MainForm.sTimeFormat)
                Dim sValue As String = ""
                Dim sSecondValue As String = ""
                Dim sState As String = ""
                ' The main value text depends on the parameter type; types not listed leave it
                ' empty, and such rows are still checked and saved.
                Select Case Convert.ToInt16(eachRow.Item("PParasType").ToString())
                    Case PublicFunction.ParasType.BS_Parameter
                        sValue = PublicFunction.getParasTypeName(Convert.ToInt16(eachRow.Item("PParasType")), Convert.ToInt16(eachRow.Item("PParasSubType"))) + ":"

                        ' Lo and Hi show the meter's low or high display text instead of a number;
                        ' any other status code empties the value, dropping the type-name prefix
                        ' as well.
                        Select Case Convert.ToInt16(eachRow.Item("PMeasuredStatus").ToString())
                            Case MeasuredStatus.Lo
                                sValue = sValue + MainForm.Default.rm.GetString("Meter_display_low")
                            Case MeasuredStatus.Hi
                                sValue = sValue + MainForm.Default.rm.GetString("Meter_display_Hi")
                            Case MeasuredStatus.Normal
                                sValue = sValue + PublicFunction.MP_Value(sMeterNo, eachRow.Item("PParasSubType").ToString(), eachRow.Item("PValue1"), CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))
                            Case Else
                                sValue = ""
                        End Select
                     
                        sSecondValue = ""
                        ' The second reading for this type is built the same way from the S
                        ' columns, but it is formatted with the primary parameter type.
                        Select Case Convert.ToInt16(eachRow.Item("SMeasuredStatus").ToString())
                            Case MeasuredStatus.Lo
                                sSecondValue = sSecondValue + MainForm.Default.rm.GetString("Meter_display_low")
                            Case MeasuredStatus.Hi
                                sSecondValue = sSecondValue + MainForm.Default.rm.GetString("Meter_display_Hi")
                            Case MeasuredStatus.Normal
                                sSecondValue = sSecondValue + PublicFunction.MP_Value(sMeterNo, eachRow.Item("SMPType").ToString(), eachRow.Item("SValue1"), CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))
                            Case Else
                                sSecondValue = ""
                        End Select
                        ' The time slot is written back into the row before the row is looked up
                        ' and saved below, so the stored record carries it.
                        eachRow.Item("PAPSlot") = PublicFunction.findTimeSlot(eachRow.Item("MTime").ToString()).ToString()
                    Case PublicFunction.ParasType.BP_Parameter
                        ' Three readings share one cell: PValue1 and PValue2 are converted with
                        ' the meter's rounding, and PValue3 is shown as is, each after its label.
                        sValue = MainForm.Default.rm.GetString("DataGridView_Sys") & "：" & PublicFunction.BPValueTransfer(Convert.ToSingle(eachRow.Item("PValue1")), PublicFunction.getMeterRound(sMeterNo, CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))) & " " _
                       & MainForm.Default.rm.GetString("DataGridView_Dia") & "：" & PublicFunction.BPValueTransfer(Convert.ToSingle(eachRow.Item("PValue2")), PublicFunction.getMeterRound(sMeterNo, CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))) & " " _
                       & MainForm.Default.rm.GetString("Pulse") & "：" & eachRow.Item("PValue3")

                    Case PublicFunction.ParasType.TEMP_Parameter
                        ' A single reading, converted with the rounding for this meter and type.
                        sValue = PublicFunction.ThermoValueTransfer(Convert.ToSingle(eachRow.Item("PValue1")), PublicFunction.getMeterRound(sMeterNo, CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))).ToString()
                    Case PublicFunction.ParasType.UA_Parameter
                        ' Built like the BS case, but with no second value and no time slot.
                        sValue = PublicFunction.getParasTypeName(Convert.ToInt16(eachRow.Item("PParasType")), Convert.ToInt16(eachRow.Item("PParasSubType"))) + ":"
                        Select Case Convert.ToInt16(eachRow.Item("PMeasuredStatus").ToString())
                            Case MeasuredStatus.Lo
                                sValue = sValue + MainForm.Default.rm.GetString("Meter_display_low")
                            Case MeasuredStatus.Hi
                                sValue = sValue + MainForm.Default.rm.GetString("Meter_display_Hi")
                            Case MeasuredStatus.Normal
                                sValue = sValue + PublicFunction.MP_Value(sMeterNo, eachRow.Item("PParasSubType").ToString(), eachRow.Item("PValue1"), CType(Convert.ToInt16(eachRow.Item("PParasType").ToString()), PublicFunction.ParasType))
                            Case Else
                                sValue = ""
                        End Select
                    Case Else
                End Select
                ' A record that already exists for this user and meter is only marked, never
                ' written again; a new one is added with the row's save timestamp. If adding
                ' fails, the state cell stays empty.
                If PublicFunction.ifDataExist(eachRow, PublicFunction.dr_Now_UserProfile("UserNo").ToString(), sMeterNo) Then
                    sState = MainForm.Default.rm.GetString("SExist")
                ElseIf PublicFunction.AddRecord2DB(eachRow, PublicFunction.dr_Now_UserProfile("UserNo").ToString(), sMeterNo, sSaveDTime) Then
                    sState = MainForm.Default.rm.GetString("SSaved")
                End If
                ' QC rows are still checked and saved above but not shown, and the running number
                ' counts only shown rows; for example, rows normal, QC, normal are numbered 1 and
                ' 2.
                If Convert.ToInt32(eachRow.Item("PMeterSlotType").ToString()) <> MeterSlotType.QC Then
                    iCount += 1
                    DGView1.Rows.Add(iCount.ToString(), sDate, sTime, sValue, sSecondValue, sState)
                End If
                ' Repaints after each row so progress stays visible during a long loop on the UI
                ' thread.
                DGView1.Refresh()
            Next
        End If
    End Sub
End Class
