' Stand-in for the chart library PCLinkMSChart: blood-pressure chart (systolic, diastolic, pulse).
Imports System.Drawing

Namespace PCLinkMSChart

    ''' <summary>
    ''' Systolic, diastolic and pulse readings in one chart. ChartMode picks the view, matching the
    ''' BP chart combo: 0 = by date (lines over the ExeQuery range), 1 = by time of day, 2 = by
    ''' weekday (1 and 2 with a dashed average line per series).
    ''' </summary>
    Public Class BPLinearTrend
        Inherits ChartBase

        Public Sub New(ByVal dateFormat As String, ByVal timeFormat As String, ByVal colors As Color())
            MyBase.New(dateFormat, timeFormat, colors)
            m_DefaultNames = New String() {"SYS", "DIA", "Pulse"}
        End Sub

        ''' <summary>0 = by date, 1 = by time of day, 2 = by weekday (other values: by date).</summary>
        Public Property ChartMode As Integer

        ''' <summary>The readings (SysValue, DiaValue, HRValue in display units).</summary>
        Public Property Para1DataList As List(Of BPDataStruct)

        ''' <summary>Seven weekday labels, Monday first (ChartMode 2).</summary>
        Public WriteOnly Property setWeekList As List(Of String)
            Set(ByVal value As List(Of String))
                m_WeekList = value
            End Set
        End Property

        ''' <summary>Legend name of the average lines (ChartMode 1 and 2).</summary>
        Public WriteOnly Property setShowAverage As String
            Set(ByVal value As String)
                m_AverageName = value
            End Set
        End Property

        ''' <summary>Diastolic target band; bounds in either order, 0 and 0 = none. (setPara1TargetRange is systolic.)</summary>
        Public Sub setPara2TargetRange(ByVal first As Single, ByVal second As Single, ByVal label As String)
            m_Target2 = MakeBand(first, second, label, Color.FromArgb(50, 70, 110, 220))
        End Sub

        ''' <summary>Date range (whole days) of ChartMode 0. Without arguments, or never called, the readings' own dates are used.</summary>
        Public Sub ExeQuery(Optional ByVal dFrom As Date = Nothing, Optional ByVal dTo As Date = Nothing)
            If dFrom = Date.MinValue AndAlso dTo = Date.MinValue Then
                m_HasRange = False
            Else
                SetRange(dFrom, dTo)
            End If
        End Sub

        Friend Overrides Function BuildModel() As PlotModel
            Dim pts As New List(Of ChartPoint)
            If Para1DataList IsNot Nothing Then
                For Each st As BPDataStruct In Para1DataList
                    If Not st.hasValue Then Continue For
                    Dim values As Single() = {st.SysValue, st.DiaValue, st.HRValue}
                    For i As Integer = 0 To 2
                        If values(i) > 0 Then AddPoint(pts, i, values(i), st.mDate, st.mTime)
                    Next
                Next
            End If
            Dim mode As PlotMode = If(ChartMode = 1 OrElse ChartMode = 2, CType(ChartMode, PlotMode), PlotMode.ByDate)
            Return MakeModel(mode, pts, New Boolean() {True, True, True}, True)
        End Function

    End Class

End Namespace
