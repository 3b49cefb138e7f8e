' Stand-in for the chart library PCLinkMSChart: readings over a date range.
Imports System.Drawing

Namespace PCLinkMSChart

    ''' <summary>
    ''' Readings by date and time, one coloured line of points per slot, over the range given to
    ''' ExeQuery (without ExeQuery: the readings' own dates, or the last month when there are none).
    ''' </summary>
    Public Class LinearTrend
        Inherits MPChartBase

        Public Sub New(ByVal dateFormat As String, ByVal timeFormat As String, ByVal colors As Color())
            MyBase.New(dateFormat, timeFormat, colors)
        End Sub

        ''' <summary>Largest number of readings on one day (kept; points are placed by their time anyway).</summary>
        Public Property Para1MaxRecordCountByDate As Integer

        ''' <summary>Sets the parameter, the date range (whole days dFrom..dTo) and the unit text.</summary>
        Public Sub ExeQuery(ByVal para As LTParaEnum, ByVal dFrom As Date, ByVal dTo As Date, ByVal unit As MPUnitEnum, ByVal unitText As String, ByVal flag As Boolean)
            SetQuery(para, unit, unitText)
            SetRange(dFrom, dTo)
        End Sub

        Friend Overrides Function BuildModel() As PlotModel
            Return MakeMPModel(PlotMode.ByDate)
        End Function

    End Class

End Namespace
