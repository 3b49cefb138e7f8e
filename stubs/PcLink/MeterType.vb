' Stand-in for the meter link library (a simulated meter, not the real device library): the measure kinds.
Namespace TeldaLor.PcLink.Meter

    ''' <summary>
    ''' Measure kinds, numbered as the program's DB_MPType (0 glucose ... 8 thermometer, 9 to 11 blood pressure).
    ''' </summary>
    Public Enum MeterType
        actBloodsugar = 0
        actKETONE = 1
        actCHOL = 2
        actUA = 3
        actLAC = 4
        actHB = 5
        actHCT_1 = 6
        actHCT_2 = 7
        actThermometer = 8
        actBP_SYS = 9
        actBP_DIA = 10
        actBP_PulseRate = 11
    End Enum
End Namespace
