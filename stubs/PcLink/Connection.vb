' Stand-in for the meter link library (a simulated meter, not the real device library).
Namespace TeldaLor.PcLink.Connection

    ''' <summary>
    ''' Serial speeds. 0 is no member: the program uses 0 for "no speed found yet". The program also
    ''' indexes Enum.GetValues in its probe order, so 19200 sorts first and 9600 second.
    ''' </summary>
    Public Enum BaudRateType
        BaudRate19200 = 1
        BaudRate9600 = 2
        BaudRate115200 = 3
        BaudRate38400 = 4
        BaudRate57600 = 5
    End Enum

    ''' <summary>
    ''' Common base of the three links. A link is open while the simulated meter (see
    ''' SimulatedMeter.vb) answers on it. The simulated meter answers on every port, HID device and
    ''' speed alike.
    ''' </summary>
    Public MustInherit Class MeterConnection
        Private ReadOnly linkName As String
        Private isOpen As Boolean

        Friend Sub New(linkName As String)
            Me.linkName = linkName
        End Sub

        ''' <summary>
        ''' Opens the link and returns the meter on it. Throws IOException when no meter answers,
        ''' FormatException when the meter file is malformed.
        ''' </summary>
        Friend Function Open() As SimulatedMeter
            Dim meter As SimulatedMeter = SimulatedMeter.Load(linkName)
            isOpen = True
            Return meter
        End Function

        ''' <summary>
        ''' The meter on an open link, read afresh. Throws when the link is closed or the meter no
        ''' longer answers.
        ''' </summary>
        Friend Function Meter() As SimulatedMeter
            If Not isOpen Then
                Throw New InvalidOperationException("The link " & linkName & " is not open.")
            End If
            Return SimulatedMeter.Load(linkName)
        End Function

        ''' <summary>Closes the link. Safe to repeat, and never throws.</summary>
        Public Sub DisconnectMeter()
            isOpen = False
        End Sub

        ''' <summary>
        ''' Sends a frame to the meter. The simulated meter acknowledges any frame on an open link and
        ''' returns nothing; it throws when the link is closed or no meter answers.
        ''' </summary>
        Public Sub SendAndReceive(data As Byte(), replyLength As Integer)
            Meter()
        End Sub
    End Class

    Public Class RS232Connection
        Inherits MeterConnection

        Public Sub New(portName As String, baudRate As BaudRateType)
            MyBase.New(portName)
        End Sub

        ''' <summary>Probe: opens the link and tells whether a meter answers on it.</summary>
        Public Function ConnectMeter() As Boolean
            Try
                Open()
                Return True
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is FormatException
                Return False
            End Try
        End Function
    End Class

    Public Class SiliconLabHIDConnection
        Inherits MeterConnection

        Public Sub New(vendorId As UShort, productId As UShort, baudRate As BaudRateType)
            MyBase.New(String.Format("USB HID {0:X4}:{1:X4}", vendorId, productId))
        End Sub
    End Class

    Public Class ST_HIDConnection
        Inherits MeterConnection

        Public Sub New(vendorId As UShort, productId As UShort)
            MyBase.New(String.Format("USB HID {0:X4}:{1:X4}", vendorId, productId))
        End Sub
    End Class

    Public NotInheritable Class ConnectionManager
        Private Sub New()
        End Sub

        ''' <summary>Creates a closed link; whether a meter answers shows only when it is opened.</summary>
        Public Shared Function CreateRS232Connection(portName As String, baudRate As BaudRateType) As RS232Connection
            Return New RS232Connection(portName, baudRate)
        End Function

        Public Shared Function CreateSiliconLabHIDConnection(vendorId As UShort, productId As UShort, baudRate As BaudRateType) As SiliconLabHIDConnection
            Return New SiliconLabHIDConnection(vendorId, productId, baudRate)
        End Function
    End Class

End Namespace
