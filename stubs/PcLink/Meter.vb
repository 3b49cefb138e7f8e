' Stand-in for the meter link library (a simulated meter, not the real device library).
Imports TeldaLor.PcLink.Connection
Imports TeldaLor.PcLink.Meter.Record

Namespace TeldaLor.PcLink.Meter

    ''' <summary>
    ''' Which user memory to use. 0 is every reading in the meter, which on a single-user meter is
    ''' its only user; 1 and up are the users of a multi-user meter. Other values convert too.
    ''' </summary>
    Public Enum MeterUserNo
        AllUsers = 0
        User1 = 1
        User2 = 2
    End Enum

    ''' <summary>
    ''' A meter on a link. Every operation reads the meter file afresh and needs an open link, that
    ''' is Connect (or MeterManager.GetConnectedMeter) first.
    ''' </summary>
    Public MustInherit Class AbstractMeter
        Friend ReadOnly link As MeterConnection

        Friend Sub New(link As MeterConnection)
            Me.link = link
        End Sub

        ''' <summary>
        ''' Returns True when the meter answers. When none answers it throws, never returns False:
        ''' the program counts any returned value as success in its 4225 fallback.
        ''' </summary>
        Public Function Connect() As Boolean
            link.Open()
            Return True
        End Function

        ''' <summary>Closes the link. Safe to repeat, and never throws.</summary>
        Public Sub Disconnect()
            If link IsNot Nothing Then
                link.DisconnectMeter()
            End If
        End Sub

        ''' <summary>The project number and sub-model written in the meter file.</summary>
        Public Function GetMeterInfo() As MeterInfo
            Dim meter As SimulatedMeter = link.Meter()
            Return New MeterInfo(meter.ProjectNo, meter.SubModel, 1)
        End Function

        ''' <summary>Removes the user's readings from the meter file (user 0: every reading).</summary>
        Public Sub ClearAllRecords(user As MeterUserNo)
            link.Meter().ClearReadings(CInt(user))
        End Sub

        ''' <summary>Writes the clock line of the meter file.</summary>
        Public Sub SetDateTime(value As Date)
            link.Meter().SetClock(value)
        End Sub

        ''' <summary>How many readings the user has (user 0: every reading).</summary>
        Public Function GetRecordAmount(user As MeterUserNo) As Integer
            Return link.Meter().ReadingCount(CInt(user))
        End Function

        ''' <summary>
        ''' The user's reading at index (0 is the newest), or Nothing when there is no such reading.
        ''' </summary>
        Public Function GetRecord(index As Integer, user As MeterUserNo) As AbstractRecord
            Return link.Meter().ReadingAt(index, CInt(user))
        End Function

        ''' <summary>Only a Td3018_527 has this memory read; every other meter throws.</summary>
        Public Overridable Sub GetMemoryData(address As Integer, length As Integer)
            Throw New NotSupportedException(Me.GetType().Name & " has no memory read.")
        End Sub
    End Class

    ''' <summary>
    ''' Blood glucose meter, and the base of every other meter class here, because the program casts
    ''' each single-user meter to GenBgmMeter before a download. The limits are kept but not used:
    ''' each reading's status comes from the meter file.
    ''' </summary>
    Public Class GenBgmMeter
        Inherits AbstractMeter

        Public Sub New(link As MeterConnection)
            MyBase.New(link)
        End Sub

        ''' <summary>The three numbers and the retry count tune the real link; the simulation ignores them.</summary>
        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub

        Public Property SpecGlucoseLow As Short
        Public Property SpecGlucoseHigh As Short
        Public Property SpecKetoneLow As Short
        Public Property SpecKetoneHigh As Short
        Public Property SpecCHOLLow As Short
        Public Property SpecCHOLHigh As Short
        Public Property SpecUALow As Short
        Public Property SpecUAHigh As Short
        Public Property SpecLACLow As Short
        Public Property SpecLACHigh As Short
        Public Property SpecHbLow As Short
        Public Property SpecHbHigh As Short
        Public Property SpecHCTLow As Short
        Public Property SpecHCTHigh As Short
    End Class

    Public Class GenBpmMeter
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection)
            MyBase.New(link)
        End Sub
    End Class

    Public Class Td4243
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub
    End Class

    Public Class Td4222
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub
    End Class

    Public Class Td4227
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub
    End Class

    Public Class Td3018_527
        Inherits GenBgmMeter

        Public Sub New(link As MeterConnection, setting1 As Integer, setting2 As Integer, setting3 As Integer, retry As Integer)
            MyBase.New(link)
        End Sub

        ''' <summary>Succeeds while the meter answers on an open link; the simulation returns no data.</summary>
        Public Overrides Sub GetMemoryData(address As Integer, length As Integer)
            link.Meter()
        End Sub
    End Class

    Public NotInheritable Class MeterManager
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Opens the link and returns a connected meter: a GenBpmMeter for the blood pressure
        ''' projects the program knows (3128, 3022, 3018, 3026), a GenBgmMeter for any other project.
        ''' It never returns Td4243, Td4222 or Td3018_527, for which the program skips its project
        ''' check. Throws when no meter answers.
        ''' </summary>
        Public Shared Function GetConnectedMeter(link As MeterConnection) As AbstractMeter
            If link Is Nothing Then Throw New ArgumentNullException(NameOf(link))
            Dim projectNo As String = link.Open().ProjectNo
            Select Case If(projectNo.Length >= 6, projectNo.Substring(2, 4), projectNo)
                Case "3128", "3022", "3018", "3026"
                    Return New GenBpmMeter(link)
                Case Else
                    Return New GenBgmMeter(link)
            End Select
        End Function
    End Class

End Namespace
