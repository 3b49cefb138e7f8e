' Stand-in for the chart library PCLinkMSChart: the enums the program passes to the charts.
' The two screens use different names for the same choices, so both sets exist. The charts
' use them only for a fallback axis title, never to pick or convert data.
Namespace PCLinkMSChart

    ''' <summary>Measured parameter. GLU..ALB are used by BGChartScatter, G..BA by BGPrintReport.</summary>
    Public Enum LTParaEnum
        GLU
        HBA1C
        CHOL
        UA
        KET
        CRE
        ALB
        G
        K
        CHO
        ALP
        HCT
        BA
    End Enum

    ''' <summary>Display unit. mg/TF/OIB are used by BGChartScatter, mgdL/no_Unit/BA_Unit by BGPrintReport.</summary>
    Public Enum MPUnitEnum
        mg
        mmolL
        umolL
        TF
        OIB
        mgdL
        no_Unit
        BA_Unit
    End Enum

    ''' <summary>Style of the by-time chart. Both values draw the average per hour.</summary>
    Public Enum MPTimeTrendEnum
        Average
        A_T
    End Enum

End Namespace
