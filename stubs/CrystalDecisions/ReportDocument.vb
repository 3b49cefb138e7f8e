' Stand-in for the report engine (Crystal Reports): a report that only keeps what it is given.
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Reflection
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report. There is no layout: the report keeps the DataSet handed to SetDataSource and the
    ''' values handed to SetParameterValue, and the viewer shows exactly those.
    ''' </summary>
    Public Class ReportDocument
        Inherits Component

        Private Const ParameterPropertyPrefix As String = "Parameter_"

        Private _dataSource As DataSet
        Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _setOrder As New List(Of String)
        Private ReadOnly _reportDefinition As New Global.CrystalDecisions.CrystalReports.Engine.ReportDefinition()
        Private ReadOnly _dataDefinition As New Global.CrystalDecisions.CrystalReports.Engine.DataDefinition()

        Public Sub New()
        End Sub

        ''' <summary>The report's sections, by position. Sections carry nothing here.</summary>
        Public ReadOnly Property ReportDefinition As Global.CrystalDecisions.CrystalReports.Engine.ReportDefinition
            Get
                Return _reportDefinition
            End Get
        End Property

        ''' <summary>The report's parameter fields, by position.</summary>
        Public ReadOnly Property DataDefinition As Global.CrystalDecisions.CrystalReports.Engine.DataDefinition
            Get
                Return _dataDefinition
            End Get
        End Property

        ''' <summary>Keeps the DataSet (the same object, not a copy).</summary>
        Public Sub SetDataSource(dataSet As DataSet)
            _dataSource = dataSet
        End Sub

        ''' <summary>Keeps the value under the name. A later call with the same name replaces it.</summary>
        Public Sub SetParameterValue(name As String, val As Object)
            If name Is Nothing Then Throw New ArgumentNullException(NameOf(name))
            If Not _values.ContainsKey(name) Then _setOrder.Add(name)
            _values(name) = val
        End Sub

        ''' <summary>The DataSet last handed to SetDataSource, or Nothing.</summary>
        Public ReadOnly Property DataSource As DataSet
            Get
                Return _dataSource
            End Get
        End Property

        ''' <summary>
        ''' The parameters handed to SetParameterValue, name to value (names compared without case).
        ''' A parameter that was never set is not in it.
        ''' </summary>
        Public ReadOnly Property ParameterValues As IReadOnlyDictionary(Of String, Object)
            Get
                Return New ReadOnlyDictionary(Of String, Object)(_values)
            End Get
        End Property

        ''' <summary>
        ''' The parameters the report declares, in field order: one for each property of the report
        ''' class that returns an IParameterField (Parameter_Name gives Name), ordered by the index it
        ''' reads from DataDefinition.ParameterFields. A report class without such properties declares
        ''' the parameters that were set, in the order they were first set.
        ''' </summary>
        Public ReadOnly Property DeclaredParameterNames As IReadOnlyList(Of String)
            Get
                Dim byIndex As New SortedDictionary(Of Integer, String)
                Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
                For Each prop As PropertyInfo In Me.GetType().GetProperties(flags)
                    If Not prop.CanRead OrElse prop.GetIndexParameters().Length <> 0 Then Continue For
                    If Not GetType(IParameterField).IsAssignableFrom(prop.PropertyType) Then Continue For
                    Dim field As ParameterFieldDefinition = Nothing
                    Try
                        field = TryCast(prop.GetValue(Me, Nothing), ParameterFieldDefinition)
                    Catch ex As TargetInvocationException
                        field = Nothing
                    End Try
                    If field Is Nothing OrElse byIndex.ContainsKey(field.Index) Then Continue For
                    Dim name As String = prop.Name
                    If name.StartsWith(ParameterPropertyPrefix, StringComparison.Ordinal) AndAlso name.Length > ParameterPropertyPrefix.Length Then
                        name = name.Substring(ParameterPropertyPrefix.Length)
                    End If
                    byIndex.Add(field.Index, name)
                Next
                If byIndex.Count = 0 Then Return _setOrder.ToArray()
                Dim names As New List(Of String)(byIndex.Values)
                Return names.AsReadOnly()
            End Get
        End Property

        ''' <summary>Names set through SetParameterValue, in the order they were first set.</summary>
        Friend ReadOnly Property SetParameterNames As IList(Of String)
            Get
                Return _setOrder.AsReadOnly()
            End Get
        End Property

    End Class

    ''' <summary>Base of the generated report classes (BGReport, BPReport, ThermoReport).</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private _resourceName As String
        Private _newGenerator As Boolean
        Private _fullResourceName As String

        Public Sub New()
        End Sub

        ''' <summary>Short name of the layout. Shown as the report's title; nothing is loaded from it.</summary>
        Public Overridable Property ResourceName As String
            Get
                Return _resourceName
            End Get
            Set(value As String)
                _resourceName = value
            End Set
        End Property

        Public Overridable Property NewGenerator As Boolean
            Get
                Return _newGenerator
            End Get
            Set(value As Boolean)
                _newGenerator = value
            End Set
        End Property

        ''' <summary>Manifest name of the layout. Nothing is loaded from it.</summary>
        Public Overridable Property FullResourceName As String
            Get
                Return _fullResourceName
            End Get
            Set(value As String)
                _fullResourceName = value
            End Set
        End Property

    End Class

End Namespace
