' Builds a chart of the current user's measurement results, filtered by the choices in
' BgDataCondition1. On load and on each click of the query button, ApplyChart reads the filter
' controls, builds a WHERE clause and fetches rows through findData_MResult. R2CC.setSource2MP
' converts those rows, and ApplyChart then hosts one of three chart controls in panel1, chosen by
' the grouping selection. bIsShowMessageBox is the state shared between ApplyChart and the
' button's MouseUp handler, so the button image can be reset after a date-range rejection.
Imports PCLinkMSChart


Imports Teldalor.PublicFunction


Imports PcLinkLibrary.Language

Public Class BGChartScatter
    ''' <summary>
    ''' A single converter is kept for the form's lifetime and reused on every query; setSource2MP
    ''' supplies both the record list and the per-day maximum count that the charts consume.
    ''' </summary>
    Dim R2CC As New Record2CarolChart
    ''' <summary>
    ''' Read once in the constructor, so dr_Now_UserProfile must already be populated when the form
    ''' is created, and a later profile change is not reflected here.
    ''' </summary>
    Dim UserName As String = ""
    Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserName = dr_Now_UserProfile("UserName").ToString
    End Sub

    ''' <summary>
    ''' Set only when ApplyChart rejects the date range; PB_OK_MouseUp reads it to show the plain
    ''' button image instead of the hover image, then clears it.
    ''' </summary>
    Private bIsShowMessageBox As Boolean

    ''' <summary>
    ''' The combo boxes are filled before the first ApplyChart because ApplyChart reads their
    ''' SelectedValue.
    ''' </summary>
    Private Sub BGChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        BgDataCondition1.addComboBoxData()
        ApplyChart()
        setToolTip()

    End Sub

    Private Sub ApplyChart()
        ' Reset at the start so an earlier rejection does not change the button image after a
        ' successful query.
        bIsShowMessageBox = False

        Me.Focus()
        ' Cleared before validation, so a rejected date range leaves an empty panel rather than
        ' the previous chart, which is disposed.
        For Each old As Control In panel1.Controls.Cast(Of Control).ToList
            old.Dispose()
        Next

        ' check date
        If (Convert.ToInt16(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All) Then
            If checkTimeRange(BgDataCondition1.DTP_BGFrom.Value.Date, BgDataCondition1.DTP_BGTo.Value.Date) = False Then
                MessageBox.Show(MainForm.Default.rm.GetString("DateRangeWrong"), MainForm.APP_Title)
                ' if the changes of conditions cause return message, 
                ' please also reset the bIsShowMessageBox = false, 
                ' to let other still can query.
                bIsShowMessageBox = True
                Return
            End If
        End If
        ' end check date

        Me.Cursor = Cursors.WaitCursor

        ' Date-only values, used both in the SQL date filter and as the bounds passed to
        ' LinearTrend.
        Dim d1 As Date = BgDataCondition1.DTP_BGFrom.Value.Date
        Dim d2 As Date = BgDataCondition1.DTP_BGTo.Value.Date
        Dim nMeterSlotType As Integer = Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)
        ' Base filter: the current user's rows whose PParasType is 3 or ParasType.MP. Each later
        ' clause is appended starting with " and ", so the order of the appends does not matter.
        Dim sWhere As String = " where UserNo = " & dr_Now_UserProfile("UserNo").ToString _
            & " and (PParasType = 3 or PParasType = " & ParasType.MP & ")"

        ' A cb_MP_Type value of 99 skips the subtype filter; any other value is mapped through
        ' DB_MP_Convert2_DLL before it is compared with PParasSubType.
        If (Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue) <> 99) Then
            sWhere = sWhere & " and PParasSubType = " & DB_MP_Convert2_DLL(Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))
        End If

        If (Convert.ToInt16(BgDataCondition1.CB_Date_Range.SelectedValue) <> DateRange.All) Then
            ' Both ends are inclusive, compared against the text produced by DateTime2String_Date.
            sWhere = sWhere & " and MDate >= '" & DateTime2String_Date(d1) & "'" _
                 & " and MDate <= '" + DateTime2String_Date(d2) & "'"
        End If
        If (Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue) <> MeterSlotType.All) Then
            sWhere = sWhere & " and PMeterSlotType = " & Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)
        End If
        ' QC slot rows are excluded even when all slots are selected.
        sWhere = sWhere & " and PMeterSlotType != " & MeterSlotType.QC
        ' Ascending date-then-time order lets the All-range branch below take the first and last
        ' rows as the earliest and latest dates.
        sWhere &= " Order by MDate Asc,MTime Asc"
        ' 從 資料庫抓出 資料  轉成 stTOchart
        Dim dt As DataTable = PublicFunction.findData_MResult(sWhere)
        'check and reset the dTimeRange
        If (Convert.ToInt16(BgDataCondition1.CB_Date_Range.SelectedValue) = DateRange.All) Then
            ' With rows present, the span runs from the first row's Mdate to the last row's. With
            ' no rows it falls back to one month before now, and that value keeps the time of day,
            ' unlike the date-only picker values.
            If (dt.Rows.Count > 0) Then
                d1 = PublicFunction.string2DateTime_Date(dt.Rows(0).Item("Mdate").ToString)
                d2 = PublicFunction.string2DateTime_Date(dt.Rows(dt.Rows.Count - 1).Item("Mdate").ToString)
            Else
                d1 = Date.Now.AddMonths(-1)
                d2 = Date.Now
            End If
        End If

        Dim r2p As stTOchart = R2CC.setSource2MP(dt)

        ' The unit name depends on the selected measurement type and appears both in the axis
        ' title and in the ExeQuery call.
        Dim sUnit As String = getUserSetting_Unit_Name(Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))

        panel1.Controls.Clear()
        Dim sShowPara1 As String = PublicFunction.getParasTypeNameByDBType(ParasType.MP, Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))

        ' Both start at zero and are passed to getTarget for the selected type before becoming the
        ' chart's target range.
        Dim fTarget_Upper As Single = 0.0F
        Dim fTarget_Lower As Single = 0.0F

        PublicFunction.getTarget(fTarget_Upper, fTarget_Lower, Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))


        Dim LT As PCLinkMSChart.LinearTrend
        Dim LByT As PCLinkMSChart.LinearTrendByTime
        Dim sWeekList As List(Of String)
        Dim LByW As PCLinkMSChart.LinearTrendByWeek
        ' Index 0 builds LinearTrend, 1 builds LinearTrendByTime and 2 builds LinearTrendByWeek;
        ' only LinearTrend receives d1 and d2. Any other index leaves panel1 empty.
        Select Case (BgDataCondition1.ChartGroupComboBox1.ComboBox1.SelectedIndex)
            Case 0
                ' 0 = ALL
                LT = New LinearTrend(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LT.Location = New System.Drawing.Point(3, 3)

                LT.Para1DataList = r2p.retList
                LT.setSlotisAll(nMeterSlotType)

                LT.Para1MaxRecordCountByDate = r2p.i1DayMaxCount

                ' The slot names are passed in the order Gen, AC, PC, and the Hi/Lo names as low
                ' first, then high; the same order is used for all three chart types.
                LT.setSlotName(New String() {MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC")})
                LT.setHiLoName(New String() {MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi")})

                LT.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, sShowPara1 & " (" & sUnit & ")", 0, 0, 0, 0)
                LT.setShowP1Para = sShowPara1
                LT.setPara1TargetRange(fTarget_Upper, fTarget_Lower, sShowPara1 & " " & MainForm.Default.rm.GetString("TargetRange"))
                ' Types 0 to 6 select the parameter and unit. For GLU, CHOL and UA a setting of 1
                ' selects mg and any other value selects the alternative unit; the other types
                ' have a fixed unit. A type outside 0 to 6 runs no query, but showChart is still
                ' called.
                Select Case (Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))
                    Case 0
                        If My.Settings.GlucoseUnit = 1 Then
                            LT.ExeQuery(LTParaEnum.GLU, d1, d2, MPUnitEnum.mg, sUnit, True)
                        Else
                            LT.ExeQuery(LTParaEnum.GLU, d1, d2, MPUnitEnum.mmolL, sUnit, True)
                        End If
                    Case 1
                        LT.ExeQuery(LTParaEnum.HBA1C, d1, d2, MPUnitEnum.mmolL, sUnit, True)
                    Case 2
                        If My.Settings.CHOLUnit = 1 Then
                            LT.ExeQuery(LTParaEnum.CHOL, d1, d2, MPUnitEnum.mg, sUnit, True)
                        Else
                            LT.ExeQuery(LTParaEnum.CHOL, d1, d2, MPUnitEnum.mmolL, sUnit, True)
                        End If
                    Case 3
                        If My.Settings.UAUnit = 1 Then
                            LT.ExeQuery(LTParaEnum.UA, d1, d2, MPUnitEnum.mg, sUnit, True)
                        Else
                            LT.ExeQuery(LTParaEnum.UA, d1, d2, MPUnitEnum.umolL, sUnit, True)
                        End If
                    Case 4
                        LT.ExeQuery(LTParaEnum.KET, d1, d2, MPUnitEnum.mmolL, sUnit, True)
                    Case 5
                        LT.ExeQuery(LTParaEnum.CRE, d1, d2, MPUnitEnum.TF, sUnit, True)
                    Case 6
                        LT.ExeQuery(LTParaEnum.ALB, d1, d2, MPUnitEnum.OIB, sUnit, True)
                End Select

                ' Each chart is added to the panel before showChart is called.
                panel1.Controls.Add(LT)
                LT.showChart()
            Case 1
                ' 1 = By Time
                LByT = New LinearTrendByTime(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LByT.Location = New System.Drawing.Point(3, 3)
                LByT.Para1DataList = r2p.retList
                LByT.setSlotisAll(nMeterSlotType)
                LByT.setSlotName(New String() {MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC")})
                LByT.setHiLoName(New String() {MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi")})
                LByT.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, sShowPara1 & " (" & sUnit & ")", 0, 0, 0, 0)
                LByT.setShowP1Para = sShowPara1

                ' Only the by-time chart gets a TimeStyle; the week chart receives the same
                ' average label without one.
                LByT.TimeStyle = MPTimeTrendEnum.Average
                LByT.setShowAverage = MainForm.Default.rm.GetString("RAVG")

                LByT.setPara1TargetRange(fTarget_Upper, fTarget_Lower, sShowPara1 & " " & MainForm.Default.rm.GetString("TargetRange"))
                ' Same type-to-unit mapping as the all-points chart, but this ExeQuery takes no
                ' dates.
                Select Case (Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))
                    Case 0
                        If My.Settings.GlucoseUnit = 1 Then
                            LByT.ExeQuery(LTParaEnum.GLU, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByT.ExeQuery(LTParaEnum.GLU, MPUnitEnum.mmolL, sUnit, True, True)
                        End If
                    Case 1
                        LByT.ExeQuery(LTParaEnum.HBA1C, MPUnitEnum.mmolL, sUnit, True, True)
                    Case 2
                        If My.Settings.CHOLUnit = 1 Then
                            LByT.ExeQuery(LTParaEnum.CHOL, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByT.ExeQuery(LTParaEnum.CHOL, MPUnitEnum.mmolL, sUnit, True, True)
                        End If
                    Case 3
                        If My.Settings.UAUnit = 1 Then
                            LByT.ExeQuery(LTParaEnum.UA, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByT.ExeQuery(LTParaEnum.UA, MPUnitEnum.umolL, sUnit, True, True)
                        End If
                    Case 4
                        LByT.ExeQuery(LTParaEnum.KET, MPUnitEnum.mmolL, sUnit, True, True)
                    Case 5
                        LByT.ExeQuery(LTParaEnum.CRE, MPUnitEnum.TF, sUnit, True, True)
                    Case 6
                        LByT.ExeQuery(LTParaEnum.ALB, MPUnitEnum.OIB, sUnit, True, True)
                End Select

                panel1.Controls.Add(LByT)
                LByT.showChart()
            Case 2
                ' Labels are added starting from WeekDay_2 and ending with WeekDay_1, so WeekDay_1
                ' is the last entry passed to setWeekList.
                sWeekList = New List(Of String)
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_2"))
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_3"))
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_4"))
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_5"))

                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_6"))
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_7"))
                sWeekList.Add(MainForm.Default.rm.GetString("WeekDay_1"))

                LByW = New LinearTrendByWeek(MainForm.sDateFormat, MainForm.sTimeFormat, MainForm.MSChart_color)
                LByW.setWeekList = sWeekList
                LByW.Location = New System.Drawing.Point(3, 3)
                LByW.Para1DataList = r2p.retList
                LByW.setSlotisAll(nMeterSlotType)
                LByW.setSlotName(New String() {MainForm.Default.rm.GetString("Gen"), MainForm.Default.rm.GetString("AC"), MainForm.Default.rm.GetString("PC")})
                LByW.setHiLoName(New String() {MainForm.Default.rm.GetString("Meter_display_low"), MainForm.Default.rm.GetString("Meter_display_Hi")})
                LByW.setAxisTitle(BgDataCondition1.ChartGroupComboBox1.ComboBox1.Text, 0, 0, 0, 0, sShowPara1 & " (" & sUnit & ")", 0, 0, 0, 0)
                LByW.setShowP1Para = sShowPara1


                LByW.setShowAverage = MainForm.Default.rm.GetString("RAVG")


                LByW.setPara1TargetRange(fTarget_Upper, fTarget_Lower, sShowPara1 & " " & MainForm.Default.rm.GetString("TargetRange"))

                ' Same type-to-unit mapping as the other two charts.
                Select Case (Convert.ToInt16(BgDataCondition1.cb_MP_Type.SelectedValue))
                    Case 0
                        If My.Settings.GlucoseUnit = 1 Then
                            LByW.ExeQuery(LTParaEnum.GLU, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByW.ExeQuery(LTParaEnum.GLU, MPUnitEnum.mmolL, sUnit, True, True)
                        End If
                    Case 1
                        LByW.ExeQuery(LTParaEnum.HBA1C, MPUnitEnum.mmolL, sUnit, True, True)
                    Case 2
                        If My.Settings.CHOLUnit = 1 Then
                            LByW.ExeQuery(LTParaEnum.CHOL, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByW.ExeQuery(LTParaEnum.CHOL, MPUnitEnum.mmolL, sUnit, True, True)
                        End If
                    Case 3
                        If My.Settings.UAUnit = 1 Then
                            LByW.ExeQuery(LTParaEnum.UA, MPUnitEnum.mg, sUnit, True, True)
                        Else
                            LByW.ExeQuery(LTParaEnum.UA, MPUnitEnum.umolL, sUnit, True, True)
                        End If
                    Case 4
                        LByW.ExeQuery(LTParaEnum.KET, MPUnitEnum.mmolL, sUnit, True, True)
                    Case 5
                        LByW.ExeQuery(LTParaEnum.CRE, MPUnitEnum.TF, sUnit, True, True)
                    Case 6
                        LByW.ExeQuery(LTParaEnum.ALB, MPUnitEnum.OIB, sUnit, True, True)
                End Select
                panel1.Controls.Add(LByW)
                LByW.showChart()


        End Select
        ' Reached only on the normal path; the date-rejection return happens before the wait
        ' cursor is set.
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub setToolTip()
        'Set tooltip

        TT_BGChartScatter.SetToolTip(PB_OK, MainForm.Default.rm.GetString("Button_Query"))

    End Sub

    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        ' Moves focus away from the button before ApplyChart runs, which also calls Me.Focus.
        BgDataCondition1.Label3.Focus()
        ApplyChart()
        ' 加入此行避免第一次點不下去
        PB_OK.Focus()
    End Sub

    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        ' Image states: hover shows Select, press shows Enter, release shows Select again unless a
        ' date rejection just occurred, and leaving shows the plain image.
        PB_OK.Image = My.Resources.Button_OK_Select
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        ' After a date-range rejection, release shows the plain image once and clears the flag, so
        ' later releases show the hover image again.
        If bIsShowMessageBox = True Then
            PB_OK.Image = My.Resources.Button_OK
            bIsShowMessageBox = False
        Else
            PB_OK.Image = My.Resources.Button_OK_Select
        End If
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub


End Class
