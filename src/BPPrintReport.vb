Imports CrystalDecisions.CrystalReports.Engine
Imports PCLinkMSChart

''' <summary>
''' Blood-pressure report (ParasType.BP, menu panel 7) or thermometer report (ParasType.IRT, panel
''' 13) of the current user: the chart of BPChart.MakeChart, the readings newest first and the
''' statistics of all readings and of those above, within and below the target, shown in
''' ReportViewForm.
''' </summary>
Public Class BPPrintReport
    Private ReadOnly PType As ParasType

    ''' <summary>
    ''' Set on each click of PB_OK and cleared by the next MouseUp, which then shows the plain
    ''' button image.
    ''' </summary>
    Private bIsShowMessageBox As Boolean

    ''' <param name="pType">ParasType.BP or ParasType.IRT; any other value is treated as IRT.</param>
    Friend Sub New(ByVal pType As ParasType)
        InitializeComponent()
        Me.PType = pType
    End Sub

    Private Sub BPPrintReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        BpDataCondition1.addComboBoxData()
        TT_BPPrintReport.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub

    ''' <summary>
    ''' Builds the report from the filters and shows it (modal).
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.Click
        bIsShowMessageBox = True
        Me.Focus()
        If Not BPChart.CheckDateRange(BpDataCondition1) Then Return
        BpDataCondition1.Label3.Focus()
        Me.Cursor = Cursors.WaitCursor
        Dim rm As Resources.ResourceManager = MainForm.rm
        Dim rows As DataTable = Nothing
        Dim img As Byte()
        Using chart As ChartBase = BPChart.MakeChart(BpDataCondition1, PType, rows)
            img = chart.getImage()
        End Using

        Dim rpt As ReportClass
        Dim sTitle As String
        Dim fTargetU As Single = 0.0F
        Dim fTargetL As Single = 0.0F
        If PType = ParasType.BP Then
            sTitle = rm.GetString("BP")
            Dim sUnit As String = getUnitString(My.Settings.SBPUnit)
            Dim ds As New DataSet_BP
            ds.ImageBP.AddImageBPRow(img)
            ' The query is oldest first, for the chart; the list is newest first.
            For i As Integer = rows.Rows.Count - 1 To 0 Step -1
                Dim r As DataRow = rows.Rows(i)
                Dim round As MeterRound = getMeterRound(r("MeterNo").ToString, ParasType.BP)
                ds.DataResultBP.AddDataResultBPRow(PublicFunction.DateFormat(r("MDate").ToString, MainForm.sDateFormat), TimeFormat(r("MTime").ToString, MainForm.sTimeFormat), _
                    BPValueTransfer(Convert.ToSingle(r("PValue1")), round) & " " & sUnit, BPValueTransfer(Convert.ToSingle(r("PValue2")), round) & " " & sUnit, _
                    Convert.ToSingle(r("PValue3")) & " " & rm.GetString("BPM"), r("Note").ToString)
            Next
            rpt = New Teldalor.Report.BPReport
            rpt.SetDataSource(ds)
            ' PV 1, 2, 3 = systolic, diastolic, pulse: the targets and the S_, D_, H_ statistics.
            Dim meters() As MeterType = {MeterType.actBP_SYS, MeterType.actBP_DIA, MeterType.actBP_PulseRate}
            Dim names() As String = {"Sys", "Dia", "HR"}
            For pv As Integer = 1 To 3
                getTarget(fTargetU, fTargetL, meters(pv - 1))
                rpt.SetParameterValue(names(pv - 1) & "_UTraget", fTargetU)
                rpt.SetParameterValue(names(pv - 1) & "_LTraget", fTargetL)
                rpt.SetParameterValue("T" & names(pv - 1) & "Target", getProfileTypeName_BP(GetDBData.MeasureType.BP_Sys + pv - 1) & " " & rm.GetString("UserProfile_BG_Target"))
                SetStatistics(rpt, rows, pv, names(pv - 1).Substring(0, 1) & "_", If(pv = 3, "AVG", "Avg"), fTargetU, fTargetL)
            Next
            rpt.SetParameterValue("BP_Unit", sUnit)
            rpt.SetParameterValue("BP_UnitType", My.Settings.SBPUnit)
            rpt.SetParameterValue("HR_Unit", rm.GetString("BPM"))
            SetCaptions(rpt, "TAbove", "RAbove", "TWithin", "RWithin", "TBelow", "RBelow", _
                        "TSys", "DataGridView_Sys", "TDia", "DataGridView_Dia", "TPulse", "Pulse")
        Else
            sTitle = rm.GetString("Thermo")
            Dim sUnit As String = getUnitString(My.Settings.SThermoUnit)
            Dim ds As New IRTDataSet
            ds.Images_IRT.AddImages_IRTRow(img)
            For i As Integer = rows.Rows.Count - 1 To 0 Step -1
                Dim r As DataRow = rows.Rows(i)
                ds.IRTDataResult.AddIRTDataResultRow(PublicFunction.DateFormat(r("MDate").ToString, MainForm.sDateFormat), TimeFormat(r("MTime").ToString, MainForm.sTimeFormat), _
                    ThermoValueTransfer(Convert.ToSingle(r("PValue1")), getMeterRound(r("MeterNo").ToString, ParasType.IRT)).ToString, r("Note").ToString)
            Next
            rpt = New Teldalor.Report.ThermoReport
            rpt.SetDataSource(ds)
            getTarget(fTargetU, fTargetL, MeterType.actThermometer)
            rpt.SetParameterValue("UTraget", fTargetU)
            rpt.SetParameterValue("LTraget", fTargetL)
            SetStatistics(rpt, rows, 0, "", "AVG", fTargetU, fTargetL)
            rpt.SetParameterValue("BG_Unit", sUnit)
            rpt.SetParameterValue("BG_UnitType", My.Settings.SThermoUnit)
            rpt.SetParameterValue("TTarget", sTitle & " " & rm.GetString("UserProfile_BG_Target"))
            rpt.SetParameterValue("TValue", rm.GetString("DownLoad_DataGridView_Value") & "(" & sUnit & ")")
            ' The reading list has no slot column.
            rpt.SetParameterValue("TSlot", String.Empty)
            SetCaptions(rpt, "TAboveTarget", "RAbove", "TWithinTarget", "RWithin", "TBelowTarget", "RBelow")
        End If

        rpt.SetParameterValue("ReportTitle", sTitle & " " & rm.GetString("Report"))
        rpt.SetParameterValue("UserID", dr_Now_UserProfile("UserID").ToString)
        rpt.SetParameterValue("UserName", If(showName, dr_Now_UserProfile("UserName").ToString, String.Empty))
        rpt.SetParameterValue("TName", If(showName, rm.GetString("UserName"), String.Empty))
        ' Only "0" is male, as in BGPrintReport.
        rpt.SetParameterValue("Sex", rm.GetString(If(dr_Now_UserProfile("Gender").ToString = "0", "Sex_M", "Sex_F")))
        ' The user profile keeps no birthday, height or weight, so these and their captions are blank.
        For Each sName As String In New String() {"Birthday", "Height", "Weight", "TBirthday", "THeight", "TWeight"}
            rpt.SetParameterValue(sName, String.Empty)
        Next
        SetCaptions(rpt, "TID", "UserProfile_UserID", "TSex", "UserProfile_Sex", "TRange", "RRange", "TNumber", "RNumber", _
                    "TPercent", "RPercent", "TMax", "RMax", "TMin", "RMin", "TAverage", "RAVG", "TSD", "RSD", "TAll", "RAll", _
                    "TDate", "Date", "TTime", "Time", "TNote", "Note")
        rpt.SetParameterValue("NowDate", PublicFunction.DateFormat(DateTime2String_Date(Date.Now), MainForm.sDateFormat))
        rpt.SetParameterValue("NowTime", TimeFormat(DateTime2String_Time(Date.Now), MainForm.sTimeFormat))

        Me.Cursor = Cursors.Default
        Dim RV As New ReportViewForm(rpt)
        RV.ShowDialog()
        RV.Dispose()
        PB_OK.Focus()
    End Sub

    ''' <summary>Sets each parameter (even positions) to the resource text named after it.</summary>
    Private Shared Sub SetCaptions(ByVal rpt As ReportClass, ByVal ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 2 Step 2
            rpt.SetParameterValue(pairs(i), MainForm.rm.GetString(pairs(i + 1)))
        Next
    End Sub

    ''' <summary>
    ''' Sets prefix &amp; N, sAvgName, Max, Min, SD and P with the suffix 1 (all readings), 2 (above
    ''' fTargetU), 3 (within) and 4 (below fTargetL). PV 1 to 3 takes BPreportValue of that column,
    ''' 0 takes IRTreportValue. P is the band's share of all readings.
    ''' </summary>
    Private Shared Sub SetStatistics(ByVal rpt As ReportClass, ByVal rows As DataTable, ByVal PV As Integer, ByVal prefix As String, ByVal sAvgName As String, ByVal fTargetU As Single, ByVal fTargetL As Single)
        ' The report functions pick the band by which bound is non-zero. CDec keeps the Single's
        ' decimal value (37.2, not 37.2000007629), as the readings are compared.
        Dim UT As Double = CDbl(CDec(fTargetU))
        Dim LT As Double = CDbl(CDec(fTargetL))
        Dim bands(,) As Double = {{0, 0}, {UT, 0}, {UT, LT}, {0, LT}}
        Dim nAll As Integer = 0
        For b As Integer = 0 To 3
            Dim sN As String = Nothing, sAVG As String = Nothing, sMax As String = Nothing, sMin As String = Nothing, sSD As String = Nothing
            If PV = 0 Then
                IRTreportValue(rows, bands(b, 0), bands(b, 1), sN, sAVG, sMax, sMin, sSD)
            Else
                BPreportValue(PV, rows, bands(b, 0), bands(b, 1), sN, sAVG, sMax, sMin, sSD)
            End If
            Dim n As Integer = CInt(ToSingle(sN))
            If b = 0 Then nAll = n
            Dim k As String = (b + 1).ToString
            rpt.SetParameterValue(prefix & "N" & k, CSng(n))
            rpt.SetParameterValue(prefix & sAvgName & k, ToSingle(sAVG))
            rpt.SetParameterValue(prefix & "Max" & k, ToSingle(sMax))
            rpt.SetParameterValue(prefix & "Min" & k, ToSingle(sMin))
            rpt.SetParameterValue(prefix & "SD" & k, ToSingle(sSD))
            rpt.SetParameterValue(prefix & "P" & k, PercentValue(nAll, n))
        Next
    End Sub

    ''' <summary>A dot-decimal statistic as a number; empty (the report functions failed) is 0.</summary>
    Private Shared Function ToSingle(ByVal s As String) As Single
        If String.IsNullOrEmpty(s) Then Return 0
        Return Single.Parse(s, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_OK.MouseUp
        If bIsShowMessageBox Then
            bIsShowMessageBox = False
            PB_OK.Image = My.Resources.Button_OK
        Else
            PB_OK.Image = My.Resources.Button_OK_Select
        End If
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub
End Class
