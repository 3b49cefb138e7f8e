' Stand-in for the meter link library (a simulated meter, not the real device library).
Imports TeldaLor.PcLink.Connection
Imports TeldaLor.PcLink.Meter

Namespace TeldaLor.PcLink.Meter.Record

    ''' <summary>Meal slot of a glucose reading (the program's PMeterSlotType).</summary>
    Public Enum BloodParameter1
        Gen = 0
        AC = 1
        PC = 2
        QC = 3
    End Enum

    ''' <summary>What a glucose-type reading measured (the program's PParasSubType). Other codes convert too.</summary>
    Public Enum BloodParameter2
        Glucose = 0
        HCT = 6
        Ketone = 7
        UA = 8
        Cholesterol = 9
        Hb = 11
        Lactate = 12
    End Enum

    ''' <summary>Reading status (the program's PMeasuredStatus). 3 is the program's own marker and never used here.</summary>
    Public Enum MeasuredStatus
        Normal = 0
        Lo = 1
        Hi = 2
    End Enum

    Public MustInherit Class AbstractRecord
        Friend Sub New(measureDateTime As Date)
            Me.MeasureDateTime = measureDateTime
        End Sub

        Public ReadOnly Property MeasureDateTime As Date
    End Class

    ''' <summary>Value in raw units: glucose and cholesterol mg/dL, ketone mmol/L x 30, UA mg/dL x 10, Hb g/dL x 10, lactate mmol/L x 9.008, HCT %.</summary>
    Public Class BloodGlucose
        Inherits AbstractRecord

        Friend Sub New(measureDateTime As Date, value As Integer, slot As BloodParameter1, subType As BloodParameter2, status As MeasuredStatus)
            MyBase.New(measureDateTime)
            Me.Value = value
            BloodPara1 = slot
            BloodPara2 = subType
            MeasuredStatus = status
        End Sub

        Public ReadOnly Property Value As Integer
        Public ReadOnly Property BloodPara1 As BloodParameter1
        Public ReadOnly Property BloodPara2 As BloodParameter2
        Public ReadOnly Property MeasuredStatus As MeasuredStatus
    End Class

    ''' <summary>A reading of a two-in-one meter; Glucose is in the same raw units as BloodGlucose.Value.</summary>
    Public Class BloodGlucose2in1
        Inherits AbstractRecord

        Friend Sub New(measureDateTime As Date, glucose As Integer, slot As BloodParameter1, subType As BloodParameter2, status As MeasuredStatus)
            MyBase.New(measureDateTime)
            Me.Glucose = glucose
            BloodPara1 = slot
            BloodPara2 = subType
            MeasuredStatus = status
        End Sub

        Public ReadOnly Property Glucose As Integer
        Public ReadOnly Property BloodPara1 As BloodParameter1
        Public ReadOnly Property BloodPara2 As BloodParameter2
        Public ReadOnly Property MeasuredStatus As MeasuredStatus
    End Class

    ''' <summary>Pressures in mmHg, pulse in beats per minute.</summary>
    Public Class BloodPressure
        Inherits AbstractRecord

        Friend Sub New(measureDateTime As Date, systolic As Integer, diastolic As Integer, pulse As Integer)
            MyBase.New(measureDateTime)
            Me.Systolic = systolic
            Me.Diastolic = diastolic
            Me.Pulse = pulse
        End Sub

        Public ReadOnly Property Systolic As Integer
        Public ReadOnly Property Diastolic As Integer
        Public ReadOnly Property Pulse As Integer
    End Class

    ''' <summary>Temperatures in degrees Celsius.</summary>
    Public Class Temperature
        Inherits AbstractRecord

        Friend Sub New(measureDateTime As Date, objectType As Integer, objectTemperature As Double, ambientTemperature As Double)
            MyBase.New(measureDateTime)
            Me.ObjectType = objectType
            Me.ObjectTemperature = objectTemperature
            Me.AmbientTemperature = ambientTemperature
        End Sub

        Public ReadOnly Property ObjectType As Integer
        Public ReadOnly Property ObjectTemperature As Double
        Public ReadOnly Property AmbientTemperature As Double
    End Class

    Public Class MeterInfo
        ''' <summary>The third number is not read by the program; the simulation ignores it.</summary>
        Public Sub New(projectNo As String, subModel As String, number As Integer)
            Me.ProjectNo = If(projectNo, "")
            Me.SubModel = If(subModel, "")
        End Sub

        Public ReadOnly Property ProjectNo As String
        Public ReadOnly Property SubModel As String
    End Class

    ''' <summary>Meter class for projects 3213 and 3215. The program names it in this namespace.</summary>
    Public Class Td3213
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub
    End Class

End Namespace
