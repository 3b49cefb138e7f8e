' Stand-in for the chart library PCLinkMSChart: what the three blood-parameter charts share.
Imports System.Drawing

Namespace PCLinkMSChart

    ''' <summary>
    ''' Base of LinearTrend, LinearTrendByTime and LinearTrendByWeek: the reading list, the slot
    ''' filter and the names. Not meant to be used directly.
    ''' </summary>
    Public MustInherit Class MPChartBase
        Inherits ChartBase

        Private m_Slot As Integer = 99
        Private m_HiLoNames As String() = New String() {}
        Friend m_Para As LTParaEnum
        Friend m_Unit As MPUnitEnum

        Friend Sub New(ByVal dateFormat As String, ByVal timeFormat As String, ByVal colors As Color())
            MyBase.New(dateFormat, timeFormat, colors)
            m_DefaultNames = New String() {"Gen", "AC", "PC"}
        End Sub

        ''' <summary>The readings, values already in display units, dates and times as display strings.</summary>
        Public Property Para1DataList As List(Of MPDataStruct)

        ''' <summary>99 = all slots; 0, 1 or 2 = only the readings of that slot.</summary>
        Public Sub setSlotisAll(ByVal slot As Integer)
            m_Slot = slot
        End Sub

        ''' <summary>Names of the secondary Lo and Hi states (kept; not drawn).</summary>
        Public Sub setHiLoName(ByVal names As String())
            m_HiLoNames = If(names, New String() {})
        End Sub

        Public Sub setHiLoName(ByVal loName As String, ByVal hiName As String)
            setHiLoName(New String() {loName, hiName})
        End Sub

        ''' <summary>Name of the parameter, drawn as the chart title.</summary>
        Public WriteOnly Property setShowP1Para As String
            Set(ByVal value As String)
                m_Title = value
            End Set
        End Property

        Friend Sub SetQuery(ByVal para As LTParaEnum, ByVal unit As MPUnitEnum, ByVal unitText As String)
            m_Para = para
            m_Unit = unit
            m_UnitText = unitText
            If String.IsNullOrEmpty(m_Title) Then m_Title = para.ToString()
        End Sub

        ''' <summary>Builds the plot in the given mode from the readings that pass the slot filter.</summary>
        Friend Function MakeMPModel(ByVal mode As PlotMode) As PlotModel
            Dim pts As New List(Of ChartPoint)
            If Para1DataList IsNot Nothing Then
                For Each st As MPDataStruct In Para1DataList
                    If st.hasValue Then AddPoint(pts, st.PSlot, st.PValue, st.mDate, st.mTime)
                Next
            End If
            Dim visible(Math.Max(3, m_SeriesNames.Length) - 1) As Boolean
            For i As Integer = 0 To visible.Length - 1
                visible(i) = (m_Slot = 99 OrElse m_Slot = i)
            Next
            Return MakeModel(mode, pts, visible, False)
        End Function

    End Class

End Namespace
