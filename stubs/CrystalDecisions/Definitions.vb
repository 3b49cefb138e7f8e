' Stand-in for the report engine (Crystal Reports): sections and parameter fields, handed out by position.
Imports System
Imports System.Collections.Generic
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A section of a report. There is no layout, so it carries nothing.</summary>
    Public Class Section
        Friend Sub New()
        End Sub
    End Class

    ''' <summary>What ReportDocument.ReportDefinition returns.</summary>
    Public Class ReportDefinition
        Private ReadOnly _sections As New SectionCollection()

        Friend Sub New()
        End Sub

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return _sections
            End Get
        End Property
    End Class

    ''' <summary>Sections by position; the same object for the same position.</summary>
    Public Class SectionCollection
        Private ReadOnly _items As New Dictionary(Of Integer, Section)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                If index < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Dim found As Section = Nothing
                If Not _items.TryGetValue(index, found) Then
                    found = New Section()
                    _items.Add(index, found)
                End If
                Return found
            End Get
        End Property
    End Class

    ''' <summary>What ReportDocument.DataDefinition returns.</summary>
    Public Class DataDefinition
        Private ReadOnly _parameterFields As New ParameterFieldCollection()

        Friend Sub New()
        End Sub

        Public ReadOnly Property ParameterFields As ParameterFieldCollection
            Get
                Return _parameterFields
            End Get
        End Property
    End Class

    ''' <summary>Parameter fields by position; the same object for the same position.</summary>
    Public Class ParameterFieldCollection
        Private ReadOnly _items As New Dictionary(Of Integer, ParameterFieldDefinition)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As IParameterField
            Get
                If index < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Dim found As ParameterFieldDefinition = Nothing
                If Not _items.TryGetValue(index, found) Then
                    found = New ParameterFieldDefinition(index)
                    _items.Add(index, found)
                End If
                Return found
            End Get
        End Property
    End Class

    ''' <summary>A parameter field; it knows only its position.</summary>
    Friend NotInheritable Class ParameterFieldDefinition
        Implements IParameterField

        Friend ReadOnly Index As Integer

        Friend Sub New(index As Integer)
            Me.Index = index
        End Sub
    End Class

End Namespace
