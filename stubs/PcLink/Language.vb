' Stand-in for the meter link library (a simulated meter, not the real device library).
Namespace PcLinkLibrary.Language

    ''' <summary>
    ''' BGChartScatter.vb imports this namespace but uses nothing from it. This type only makes the
    ''' namespace exist, so the import does not warn.
    ''' </summary>
    Public NotInheritable Class LanguageNamespace
        Private Sub New()
        End Sub
    End Class

End Namespace
