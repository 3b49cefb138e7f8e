''' <summary>
''' Turns a DataTable of measurement rows into point lists for PCLinkMSChart. stTOchart carries
''' MPDataStruct points for the MP and IRT views, and stBPchart carries BPDataStruct points for
''' blood pressure. Each setSource method first gathers MDate strings per slot type and uses
''' findListMax to find the largest number of rows on one date, which is stored as i1DayMaxCount. It
''' then maps rows to points, formatting date and time with MainForm's formats and converting values
''' through PublicFunction helpers. A Nothing table yields an empty list with a count of 0.
''' </summary>
Public Class stTOchart
    Public i1DayMaxCount As Integer
    Public retList As New List(Of PCLinkMSChart.MPDataStruct)
End Class
Public Class stBPchart
    Public i1DayMaxCount As Integer
    Public retList As New List(Of PCLinkMSChart.BPDataStruct)
End Class

Public Class Record2CarolChart
    ''' <summary>
    ''' Sorts the caller's list in place, then counts runs of equal strings. For example,
    ''' ["b","a","b"] sorts to a,b,b, which records 1,1,2 and gives 2. An empty list returns 0.
    ''' </summary>
    Private Function findListMax(ByVal dates As List(Of String)) As Integer
        Dim findList As New List(Of Integer)
        Dim nMax As Integer = 0
        Dim nCompare As String = String.Empty
        '先排序
        dates.Sort()

        For Each str As String In dates
            If str <> nCompare Then
                nMax = 1
                findList.Add(nMax)

                nCompare = str
            Else
                nMax += 1
                findList.Add(nMax)
            End If

        Next

        ' Sorting ascending and taking the last element yields the largest run length seen.
        findList.Sort()
        If findList.Count > 0 Then
            Return findList(findList.Count - 1)
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Counts dates separately for the Gen, AC and PC slots, so i1DayMaxCount is the busiest single
    ''' day of any one slot, not of all slots combined. Rows with a non-Normal PMeasuredStatus still
    ''' count toward that maximum but produce no chart point.
    ''' </summary>
    Friend Function setSource2MP(ByVal findData As DataTable) As stTOchart
        Dim ret As New stTOchart
        If findData Is Nothing = False Then
            Dim MaxValue As Integer = 0
            Dim listNum1 As New List(Of String)
            Dim listNum2 As New List(Of String)
            Dim listNum3 As New List(Of String)
            For Each dr As DataRow In findData.Rows
                If Convert.ToInt16(dr("PMeterSlotType")) = MeterSlotType.Gen Then
                    listNum1.Add(dr("MDate").ToString())
                ElseIf Convert.ToInt16(dr("PMeterSlotType")) = MeterSlotType.AC Then
                    listNum2.Add(dr("MDate").ToString())
                ElseIf Convert.ToInt16(dr("PMeterSlotType")) = MeterSlotType.PC Then
                    listNum3.Add(dr("MDate").ToString())
                End If
            Next

            Dim nSlot1 As Integer = findListMax(listNum1)
            Dim nSlot2 As Integer = findListMax(listNum2)
            Dim nSlot3 As Integer = findListMax(listNum3)

            ' Each <= test keeps the larger value, so for slot counts 3, 5 and 2 MaxValue ends at
            ' 5.
            If MaxValue <= nSlot1 Then
                MaxValue = nSlot1
            End If

            If MaxValue <= nSlot2 Then
                MaxValue = nSlot2
            End If

            If MaxValue <= nSlot3 Then
                MaxValue = nSlot3
            End If


            For Each dr As DataRow In findData.Rows
                If Convert.ToInt16(dr("PMeasuredStatus")) = MeasuredStatus.Normal Then
                    Dim st As New PCLinkMSChart.MPDataStruct
                    st.mDate = Teldalor.PublicFunction.DateFormat(dr("MDate").ToString, MainForm.sDateFormat)
                    st.mTime = Teldalor.PublicFunction.TimeFormat(dr("MTime").ToString, MainForm.sTimeFormat)
                    st.PSlot = Convert.ToInt16(dr("PMeterSlotType").ToString)

                    Dim PValue, SValue As Single
                    Dim PsUnit, SsUnit As String
                    ' The outputs are preset so a point holds 0 and an empty unit if MP_Value
                    ' leaves these variables unchanged.
                    PValue = 0.0F
                    SValue = 0.0F
                    PsUnit = String.Empty
                    SsUnit = String.Empty

                    PublicFunction.MP_Value(dr("MeterNo").ToString(), dr("PParasSubType").ToString(), dr("PValue1"), Convert.ToInt16(dr("PParasType").ToString()), PValue, PsUnit)

                    st.PValue = PValue

                    ' The raw secondary status is stored even when it is not Normal, Hi or Lo. In
                    ' that case the value becomes NaN and the labels stay empty.
                    st.iSStatus = Convert.ToInt16(dr("SMeasuredStatus"))

                    If Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Normal OrElse Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Hi OrElse Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Lo Then
                        ' The secondary conversion uses SMPType as its subtype but still passes
                        ' the primary PParasType.
                        PublicFunction.MP_Value(dr("MeterNo").ToString(), dr("SMPType").ToString(), dr("SValue1"), Convert.ToInt16(dr("PParasType").ToString()), SValue, SsUnit)
                        st.SValue = SValue
                        st.sShowSName = PublicFunction.getParasTypeName(ParasType.MP, Convert.ToInt16(dr("SMPType")))
                        st.sShowSUnit = SsUnit
                    Else
                        st.SValue = Single.NaN
                        st.sShowSName = String.Empty
                        st.sShowSUnit = String.Empty
                    End If
                    st.hasValue = True
                    st.sShowPName = PublicFunction.getParasTypeName(ParasType.MP, Convert.ToInt16(dr("PParasSubType")))
                    st.sShowPUnit = PsUnit

                    ret.retList.Add(st)
                End If

            Next
            ret.i1DayMaxCount = MaxValue
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Only the Gen slot feeds i1DayMaxCount, and every row becomes a point whatever its
    ''' PMeasuredStatus. Temperatures pass through ThermoValueTransfer with the meter's rounding,
    ''' and the unit comes from the SThermoUnit setting.
    ''' </summary>
    Friend Function setSource2IRT(ByVal findData As DataTable) As stTOchart
        Dim ret As New stTOchart
        If findData Is Nothing = False Then
            Dim MaxValue As Integer = 0
            Dim st As PCLinkMSChart.MPDataStruct

            Dim listNum1 As New List(Of String)
            For Each dr As DataRow In findData.Rows
                If (Convert.ToInt16(dr("PMeterSlotType")) = MeterSlotType.Gen) Then
                    listNum1.Add(dr("MDate").ToString())
                End If
            Next

            Dim nSlot1 As Integer = findListMax(listNum1)

            If MaxValue <= nSlot1 Then
                MaxValue = nSlot1
            End If


            For Each dr As DataRow In findData.Rows
                st = New PCLinkMSChart.MPDataStruct
                st.mDate = Teldalor.PublicFunction.DateFormat(dr("MDate").ToString, MainForm.sDateFormat)
                st.mTime = Teldalor.PublicFunction.TimeFormat(dr("MTime").ToString, MainForm.sTimeFormat)
                st.PSlot = Convert.ToInt16(dr("PMeterSlotType").ToString)

                Dim PValue, SValue As Single
                Dim PsUnit, SsUnit As String
                PValue = 0.0F
                SValue = 0.0F
                PsUnit = String.Empty
                SsUnit = String.Empty

                PValue = PublicFunction.ThermoValueTransfer(Convert.ToSingle(dr("PValue1")), PublicFunction.getMeterRound(dr("MeterNo").ToString, Convert.ToInt16(dr("PParasType").ToString)))
                PsUnit = PublicFunction.getUnitString(My.Settings.SThermoUnit)

                If Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Normal OrElse Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Hi OrElse Convert.ToInt16(dr("SMeasuredStatus")) = MeasuredStatus.Lo Then
                    st.iSStatus = Convert.ToInt16(dr("SMeasuredStatus"))
                    ' The rounding lookup here is keyed by SMPType, while the primary value's
                    ' lookup uses PParasType.
                    SValue = PublicFunction.ThermoValueTransfer(Convert.ToSingle(dr("SValue1")), PublicFunction.getMeterRound(dr("MeterNo").ToString, Convert.ToInt16(dr("SMPType").ToString)))
                    SsUnit = PublicFunction.getUnitString(My.Settings.SThermoUnit)
                    st.sShowSName = PublicFunction.getParasTypeName(ParasType.IRT, Convert.ToInt16(dr("SMPType")))
                    st.sShowSUnit = SsUnit
                Else
                    ' -1 marks a point with no usable secondary reading, unlike setSource2MP,
                    ' which stores the raw status.
                    st.iSStatus = -1
                    SValue = Single.NaN
                    st.sShowSName = String.Empty
                    st.sShowSUnit = String.Empty
                End If

                st.PValue = PValue
                st.SValue = SValue
                st.hasValue = True
                st.sShowPName = PublicFunction.getParasTypeName(ParasType.IRT, Convert.ToInt16(dr("PParasSubType")))
                st.sShowPUnit = PsUnit
                ret.retList.Add(st)
            Next
            ret.i1DayMaxCount = MaxValue
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Builds one blood-pressure point per row, with no status filter. Systolic comes from PValue1
    ''' and diastolic from PValue2, both converted with the same meter rounding. Heart rate is
    ''' PValue3 converted directly to Single. Only Gen-slot dates are counted for i1DayMaxCount.
    ''' </summary>
    Friend Function setSource2BP(ByVal findData As DataTable) As stBPchart
        Dim ret As New stBPchart
        If findData Is Nothing = False Then
            Dim MaxValue As Integer = 0
            Dim st As PCLinkMSChart.BPDataStruct

            Dim listNum1 As New List(Of String)
            For Each dr As DataRow In findData.Rows
                If Convert.ToInt16(dr("PMeterSlotType")) = MeterSlotType.Gen Then
                    listNum1.Add(dr("MDate").ToString())
                End If
            Next

            Dim nSlot1 As Integer = findListMax(listNum1)

            If MaxValue <= nSlot1 Then
                MaxValue = nSlot1
            End If


            For Each dr As DataRow In findData.Rows
                st = New PCLinkMSChart.BPDataStruct
                st.mDate = Teldalor.PublicFunction.DateFormat(dr("MDate").ToString, MainForm.sDateFormat)
                st.mTime = Teldalor.PublicFunction.TimeFormat(dr("MTime").ToString, MainForm.sTimeFormat)

                st.SysValue = PublicFunction.BPValueTransfer(Convert.ToSingle(dr("PValue1")), PublicFunction.getMeterRound(dr("MeterNo").ToString(), Convert.ToInt16(dr("PParasType").ToString())))
                st.DiaValue = PublicFunction.BPValueTransfer(Convert.ToSingle(dr("PValue2")), PublicFunction.getMeterRound(dr("MeterNo").ToString(), Convert.ToInt16(dr("PParasType").ToString())))
                ' Heart rate skips BPValueTransfer, so it is stored exactly as read from the row.
                st.HRValue = Convert.ToSingle(dr("PValue3"))
                st.hasValue = True
                ret.retList.Add(st)
            Next
            ret.i1DayMaxCount = MaxValue
        End If
        Return ret
    End Function

End Class
