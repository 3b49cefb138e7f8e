' Stand-in for the report engine (Crystal Reports): the CrystalDecisions.Shared types Teldalor names.

Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' A parameter field of a report, as handed out by DataDefinition.ParameterFields(i).
    ''' The program only passes these around; it reads nothing from them.
    ''' </summary>
    Public Interface IParameterField
    End Interface

    ''' <summary>The request a cached report is asked to build a cache key for. Carries nothing here.</summary>
    Public Class RequestContext
    End Class

    ''' <summary>Only named by the ToolboxBitmap attribute of the cached report wrappers.</summary>
    Public Class ExportOptions
    End Class

End Namespace
