' Stand-in for the chart library PCLinkMSChart: readings by weekday.
Imports System.Drawing

Namespace PCLinkMSChart

    ''' <summary>Readings by weekday (Monday..Sunday), coloured per slot, with the average of each day.</summary>
    Public Class LinearTrendByWeek
        Inherits MPChartBase

        Public Sub New(ByVal dateFormat As String, ByVal timeFormat As String, ByVal colors As Color())
            MyBase.New(dateFormat, timeFormat, colors)
        End Sub

        ''' <summary>Seven weekday labels, Monday first.</summary>
        Public WriteOnly Property setWeekList As List(Of String)
            Set(ByVal value As List(Of String))
                m_WeekList = value
            End Set
        End Property

        ''' <summary>Legend name of the average line.</summary>
        Public WriteOnly Property setShowAverage As String
            Set(ByVal value As String)
                m_AverageName = value
            End Set
        End Property

        ''' <summary>Sets the parameter and the unit text; the list is drawn as given (no date range).</summary>
        Public Sub ExeQuery(ByVal para As LTParaEnum, ByVal unit As MPUnitEnum, ByVal unitText As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean)
            SetQuery(para, unit, unitText)
        End Sub

        Friend Overrides Function BuildModel() As PlotModel
            Return MakeMPModel(PlotMode.ByWeek)
        End Function

    End Class

End Namespace
