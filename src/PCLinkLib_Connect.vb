' Connects to a measuring meter over USB HID or a serial port, picks a meter driver from a
' four-character model ID, and runs one operation per connection: a connection check, clearing
' records, setting the clock, or downloading records into a DataTable. Connect2Meter stores the
' port, model ID and cable flag, and ClearRecord, setTime and DownLoad all reuse them through
' ConnectMeter. Each of those operations opens a fresh connection and calls disConnect when it is
' done. The serial path first finds a working port and baud rate with connectRS232, keeps that
' rate in a shared field, and then builds the driver. Both paths confirm the meter by comparing
' its project number with the model ID, except for three driver types that are not asked for meter
' info.
Imports TeldaLor.PcLink.Connection
Imports TeldaLor.PcLink.Meter.Record
Imports TeldaLor.PcLink.Meter
Class PCLinkLib_Connect
    ''' <summary>
    ''' The first pair identifies the device for every HID connection made in ConnectByHID, except
    ''' for model "4261".
    ''' </summary>
    Const MeterVID As UShort = &H10C4
    Const MeterPID As UShort = &HEA80
    ''' <summary>
    ''' This pair is used only for model "4261", on both the HID path and the serial path, through
    ''' an ST_HIDConnection.
    ''' </summary>
    Const MeterVID_ST As UShort = &H255A
    Const MeterPID_ST As UShort = &H4FFF
    ''' <summary>
    ''' Four-character model ID cut from the caller's ID. It selects the driver in both Select Case
    ''' blocks and must equal the meter's reported project number. An ID shorter than six characters
    ''' leaves the previous value in place, which is Nothing on a first call.
    ''' </summary>
    Private MeterID As String
    ''' <summary>
    ''' Port number from the last ConnectMeter call. ClearRecord, setTime and DownLoad pass it back
    ''' in, so they reconnect the same way Connect2Meter did. Zero or less means no fixed port.
    ''' </summary>
    Private iComPort As Integer
    ''' <summary>
    ''' Shared by all instances, so a connection opened by one instance is the one the next
    ''' disConnect call releases, whichever instance makes that call.
    ''' </summary>
    Private Shared myConn As SiliconLabHIDConnection
    ''' <summary>
    ''' Also shared. connectRS232 leaves it Nothing after each probe, and the Select Case in
    ''' ConnectByRS232 then assigns the connection the driver actually uses.
    ''' </summary>
    Private Shared myRSConn As RS232Connection
    Private myMeter As AbstractMeter
    ''' <summary>
    ''' Zero means no working rate is known yet. Because the field is shared, a rate found by one
    ''' probe is reused by every later probe in any instance, until a probe at that rate fails and
    ''' clears it.
    ''' </summary>
    Private Shared connectBaudRateType As BaudRateType
    ''' <summary>
    ''' Only Connect2Meter changes this. When it is False, the HID path is skipped even when no port
    ''' is given.
    ''' </summary>
    Private bIsCable As Boolean = True
    ''' <summary>
    ''' Passed as the last constructor argument to the serial-path drivers that take one. The HID
    ''' path passes literal values instead.
    ''' </summary>
    Private iretry As Integer = 3


    ''' <summary>
    ''' Checks that a meter with the given model ID answers, and closes the connection before
    ''' returning whatever the result. It must run before ClearRecord, setTime or DownLoad, because
    ''' those rely on the iComPort, MeterID and bIsCable values stored here and in ConnectMeter.
    ''' </summary>
    Friend Function Connect2Meter(ByVal ComPort As Integer, ByVal Meter_ID As String, ByVal IsCable As Boolean) As Boolean
        bIsCable = IsCable
        Dim bResult As Boolean = False
        bResult = ConnectMeter(ComPort, Meter_ID)
        Me.disConnect()
        Return bResult
    End Function

    ''' <summary>
    ''' Chooses the transport. With the cable flag set and port 0, HID is tried first and serial
    ''' with a port scan follows only if HID fails. With port 5, only serial on "COM5" is tried,
    ''' whatever the cable flag is.
    ''' </summary>
    Private Function ConnectMeter(ByVal ComPort As Integer, ByVal Meter_ID As String) As Boolean
        iComPort = ComPort
        ' For example, "XX4231YY" gives Substring(2, 4) = "4231". Only those four characters take
        ' part in the later matching.
        If Meter_ID.Length >= 6 Then
            MeterID = Meter_ID.Substring(2, 4)
        End If
        If (bIsCable And ComPort <= 0) Then
            If ConnectByHID() Then
                Return True
            End If
        End If
        'If cannot connect by USB cable, try connecting by RS-232
        Return ConnectByRS232(iComPort)
    End Function


    ''' <summary>
    ''' Works in two stages. First, connectRS232 finds a port and baud rate that answer, and closes
    ''' its connection again. Second, a new connection and driver are built for MeterID on that
    ''' port. If no port answers, it returns False without creating a driver.
    ''' </summary>
    Private Function ConnectByRS232(ByVal ComPort As Integer) As Boolean
        Dim bConnected As Boolean = False
        Dim portNumber As Integer = 0
        ' Built first for the fixed-port case. In the scan below, it is overwritten with each
        ' candidate and ends as the port that answered.
        Dim portName As String = "COM" & ComPort
        If ComPort <= 0 Then
            Dim ports As String() = System.IO.Ports.SerialPort.GetPortNames()
            Dim ComPorts_list As New List(Of Int16)
            ComPorts_list.Clear()
            For x As Integer = 0 To ports.Length - 1
                ' Keeps only the digits, so "COM12" becomes "12" and parses to 12. A name with no
                ' digits gives an empty string. TryParse then fails and sets portNumber to 0, so
                ' that name is skipped.
                Dim strComPort As String = System.Text.RegularExpressions.Regex.Replace(ports(x), "[^0-9]", "")
                Int32.TryParse(strComPort, portNumber)
                If portNumber > 0 Then
                    ComPorts_list.Add(CType(portNumber, Int16))
                End If

            Next
            ' Sorting the numbers rather than the names puts COM3 before COM12. The first port
            ' whose probe succeeds is used, and the rest are never tried.
            ComPorts_list.Sort()
            For i As Integer = 0 To ComPorts_list.Count - 1
                portName = "COM" & ComPorts_list(i)
                If connectRS232(portName, MeterID) Then
                    bConnected = True
                    Exit For
                End If
            Next
        Else
            bConnected = connectRS232(portName, MeterID)
        End If
        If bConnected Then
            Try
                Dim bGotConnectedMeter As Boolean
                ' Every case creates its own connection and driver. Several cases retry with a
                ' second baud rate or a second driver when the first Connect returns False or
                ' throws.
                Select Case MeterID
                    Case "4243"
                        ' Only this case opens at connectBaudRateType, the rate the probe found.
                        ' Every other case uses a fixed rate.
                        myRSConn = New RS232Connection(portName, connectBaudRateType)
                        myMeter = New TeldaLor.PcLink.Meter.Td4243(myRSConn, 7, 50, 500, iretry)
                        bConnected = myMeter.Connect()
                    Case "4231"
                        ' Three steps run in order: detection at 9600 followed by a fixed command,
                        ' then detection at 19200 if the 9600 detection threw, then a Td4243
                        ' driver at 9600 if nothing has connected yet. If detection at 9600
                        ' succeeds but the command throws, bGotConnectedMeter stays True, so the
                        ' 19200 step is skipped and the Td4243 fallback runs.
                        bGotConnectedMeter = False ' //1.4.29

                        myRSConn = ConnectionManager.CreateRS232Connection(portName, BaudRateType.BaudRate9600)
                        Try
                            myMeter = MeterManager.GetConnectedMeter(myRSConn)
                            bGotConnectedMeter = True
                        Catch
                            bConnected = False
                            myRSConn.DisconnectMeter()
                        End Try
                        If bGotConnectedMeter Then
                            ' These bytes are sent as they are. Success only means that
                            ' SendAndReceive returned without throwing; the reply is not examined.
                            Dim buffer As Byte() = New Byte() {&H51, &H24, &H0, &H0, &H0, &H0, &HA3}
                            Try
                                myRSConn.SendAndReceive(buffer, 8)
                                bConnected = True
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If

                        ' Runs only when detection at 9600 threw. A failed command after a
                        ' successful detection goes straight to the step below.
                        If bConnected = False AndAlso bGotConnectedMeter = False Then
                            myRSConn = ConnectionManager.CreateRS232Connection(portName, BaudRateType.BaudRate19200)
                            Try
                                myMeter = MeterManager.GetConnectedMeter(myRSConn)
                                bConnected = True
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If

                        If bConnected = False Then
                            myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                            Try
                                myMeter = New TeldaLor.PcLink.Meter.Td4243(myRSConn, 7, 50, 500, iretry)
                                bConnected = myMeter.Connect()
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If
                    ' Uses the same driver as "4243", but at a fixed 9600 rather than the probed
                    ' rate.
                    Case "4223"
                        myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                        myMeter = New TeldaLor.PcLink.Meter.Td4243(myRSConn, 7, 50, 500, iretry)
                        bConnected = myMeter.Connect()
                    ' Tries a GenBgmMeter at 19200 first, then a Td4222 at 9600. In the fallback,
                    ' success means that Connect did not throw, because its return value is
                    ' overwritten with True.
                    Case "4225"
                        myRSConn = New RS232Connection(portName, TeldaLor.PcLink.Connection.BaudRateType.BaudRate19200)
                        Try
                            myMeter = New GenBgmMeter(myRSConn)
                            bConnected = myMeter.Connect()
                        Catch
                            myMeter.Disconnect()
                            bConnected = False
                        End Try

                        If bConnected = False Then
                            myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                            myMeter = New TeldaLor.PcLink.Meter.Td4222(myRSConn, 1, 50, 1000, iretry)
                            Try
                                bConnected = myMeter.Connect()
                                bConnected = True
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If
                    Case "4227"
                        myRSConn = New RS232Connection(portName, TeldaLor.PcLink.Connection.BaudRateType.BaudRate9600)
                        myMeter = New TeldaLor.PcLink.Meter.Td4227(myRSConn, 7, 50, 500, iretry)

                        bConnected = myMeter.Connect()
                    ' These three IDs share the Td4222 driver, so the project-number check after
                    ' the Select is skipped for them.
                    Case "4222", "4209", "4207"
                        myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                        myMeter = New TeldaLor.PcLink.Meter.Td4222(myRSConn, 1, 50, 1000, iretry)
                        bConnected = myMeter.Connect()
                    Case "4238", "4253", "4255"
                        myRSConn = New RS232Connection(portName, BaudRateType.BaudRate19200)
                        myMeter = New GenBgmMeter(myRSConn, 1, 50, 500, iretry)
                        bConnected = myMeter.Connect()
                    ' Ignores portName completely and opens the ST HID device instead. myRSConn is
                    ' left unchanged.
                    Case "4261"
                        Dim stConnection As New ST_HIDConnection(MeterVID_ST, MeterPID_ST)
                        myMeter = New GenBgmMeter(stConnection, 1, 50, 500, iretry)
                        bConnected = myMeter.Connect()
                    ' Tries the same driver at 19200 and then at 9600. Either attempt counts as
                    ' failed if Connect returns False or throws.
                    Case "3213", "3215"
                        myRSConn = New RS232Connection(portName, BaudRateType.BaudRate19200)
                        Try
                            myMeter = New TeldaLor.PcLink.Meter.Record.Td3213(myRSConn, 7, 50, 500, iretry)
                            bConnected = myMeter.Connect()
                        Catch
                            bConnected = False
                            myRSConn.DisconnectMeter()
                        End Try

                        If bConnected = False Then
                            myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                            Try
                                myMeter = New TeldaLor.PcLink.Meter.Record.Td3213(myRSConn, 7, 50, 500, iretry)
                                bConnected = myMeter.Connect()
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If
                    Case "3128"
                        myRSConn = New RS232Connection(portName, BaudRateType.BaudRate19200)
                        myMeter = New GenBpmMeter(myRSConn)
                        bConnected = myMeter.Connect()
                    ' Tries a GenBpmMeter at 19200, then falls back to a Td3018_527 at 9600. In
                    ' the fallback, the result is Connect's return value, but a GetMemoryData(0,
                    ' 0) read that throws turns it into False.
                    Case "3022", "3018", "3026"
                        myRSConn = ConnectionManager.CreateRS232Connection(portName, BaudRateType.BaudRate19200)
                        Try
                            myMeter = New GenBpmMeter(myRSConn)
                            bConnected = myMeter.Connect()
                        Catch
                            myMeter.Disconnect()
                            bConnected = False
                        End Try

                        If bConnected = False Then
                            myRSConn = New RS232Connection(portName, BaudRateType.BaudRate9600)
                            myMeter = New TeldaLor.PcLink.Meter.Td3018_527(myRSConn, 10, 50, 500, iretry)
                            Try
                                bConnected = myMeter.Connect()
                                myMeter.GetMemoryData(&H0, &H0)
                            Catch
                                bConnected = False
                                myRSConn.DisconnectMeter()
                            End Try
                        End If

                    ' Any other ID relies on detection at 19200. bConnected becomes True as soon
                    ' as a connection object exists. If GetConnectedMeter throws, the outer Catch
                    ' returns False.
                    Case Else
                        myRSConn = ConnectionManager.CreateRS232Connection(portName, BaudRateType.BaudRate19200)
                        If myRSConn IsNot Nothing Then
                            myMeter = MeterManager.GetConnectedMeter(myRSConn)
                            bConnected = True
                        End If

                End Select

                ' Identity check for every driver except the three listed. A ProjectNo of six or
                ' more characters gives characters 2 to 5, so "AB4238CD" gives "4238". A shorter
                ' one gives its first four characters. Comparison ignores case, and a mismatch
                ' disconnects and returns False.
                If Not TypeOf myMeter Is TeldaLor.PcLink.Meter.Td3018_527 AndAlso Not TypeOf myMeter Is Td4222 AndAlso Not TypeOf myMeter Is Td4243 Then
                    If bConnected Then
                        Dim meterInfo As TeldaLor.PcLink.Meter.Record.MeterInfo = myMeter.GetMeterInfo()
                        Dim mtprojectNumber As String
                        If meterInfo.ProjectNo.Length >= 6 Then
                            mtprojectNumber = meterInfo.ProjectNo.Substring(2, 4)

                        Else
                            mtprojectNumber = meterInfo.ProjectNo.Substring(0, 4)
                        End If
                        ' Both values are written to console output only; they play no part in the
                        ' result.
                        Console.WriteLine(mtprojectNumber.ToLower())
                        Console.WriteLine(MeterID.ToLower())
                        If mtprojectNumber.ToLower() = MeterID.ToLower() Then
                            bConnected = True
                        Else
                            bConnected = False
                            Me.disConnect()
                        End If
                    End If
                End If
            Catch
                bConnected = False
            End Try
        End If

        Return bConnected

    End Function

    ''' <summary>
    ''' Probe only. It opens a connection, calls ConnectMeter, then always closes the connection and
    ''' sets myRSConn to Nothing. Its only lasting effect is on connectBaudRateType. It scans rates
    ''' when no rate is cached, and otherwise makes a single attempt at the cached rate.
    ''' </summary>
    Private Function connectRS232(ByVal portName As String, ByVal sMeterID As String) As Boolean
        Dim bResult As Boolean = False
        Try
            If connectBaudRateType = 0 Then
                Dim baudRate As BaudRateType = 0
                ' Enum.GetValues returns the values ordered by their underlying numbers. The entry
                ' at the loop index i is what gets cached when a probe succeeds.
                Dim baudRateTypes As BaudRateType() = CType([Enum].GetValues(GetType(BaudRateType)), BaudRateType())
                Dim startIndex As Integer = 0, count As Integer = 0

                Select Case sMeterID.ToUpper()
                    Case "3261"
                        startIndex = 2
                        count = 2
                    Case Else
                        startIndex = 0
                        count = 1
                End Select

                ' count is used as the last index, not as a count. "3261" tries only index 2
                ' (115200). Every other meter tries index 0 then 1 (19200, then 9600).
                For i As Integer = startIndex To count
                    If i = 0 Then
                        baudRate = BaudRateType.BaudRate19200
                    ElseIf i = 1 Then
                        baudRate = BaudRateType.BaudRate9600
                    ElseIf i = 2 Then
                        baudRate = BaudRateType.BaudRate115200
                    ElseIf i = 3 Then
                        baudRate = BaudRateType.BaudRate38400
                    ElseIf i = 4 Then
                        baudRate = BaudRateType.BaudRate57600
                    ElseIf i = 5 Then
                        baudRate = CType(0, BaudRateType)
                    End If

                    ' A connection factory that returns Nothing counts as a failure at that rate,
                    ' and the loop moves on to the next rate.
                    myRSConn = ConnectionManager.CreateRS232Connection(portName, baudRate)
                    If myRSConn Is Nothing Then
                        bResult = False
                    Else
                        bResult = myRSConn.ConnectMeter()
                        If bResult = True Then
                            ' Caches the entry at position i of baudRateTypes, not the local
                            ' baudRate variable. The next probe and the "4243" case open at this
                            ' cached value.
                            connectBaudRateType = baudRateTypes(i)
                            Exit For
                        End If
                    End If
                Next
            Else
                ' Cached mode makes one attempt only. On failure the cache is cleared, so in a
                ' port scan the next port gets a full rate scan. For example, a rate cached for
                ' COM3 fails on COM4, and COM5 is then scanned from index startIndex.
                myRSConn = ConnectionManager.CreateRS232Connection(portName, connectBaudRateType)
                If myRSConn Is Nothing Then
                    bResult = False
                Else
                    bResult = myRSConn.ConnectMeter()
                    If bResult = False Then
                        connectBaudRateType = 0
                    End If
                End If
            End If
        Catch
            bResult = False
            If myRSConn IsNot Nothing Then
                myRSConn.DisconnectMeter()
            End If
            myRSConn = Nothing
        End Try

        ' Runs on every outcome, success included. ConnectByRS232 always opens its own connection
        ' afterwards and never uses this one.
        If myRSConn IsNot Nothing Then
            myRSConn.DisconnectMeter()
        End If
        myRSConn = Nothing
        Return bResult

    End Function


    ''' <summary>
    ''' Uses the same model table as the serial path, but every connection is an HID device with
    ''' fixed IDs, so there is no port and no rate probe. Retry counts are literal values rather
    ''' than iretry. Unlike the serial path, its Catch calls disConnect.
    ''' </summary>
    Private Function ConnectByHID() As Boolean
        Dim bConnected As Boolean = False
        Try
            Dim bGotConnectedMeter As Boolean
            Select Case MeterID
                Case "4243"
                    ' Opens at a fixed 9600, whereas the serial version of this case uses the
                    ' probed rate.
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4243(myConn, 7, 50, 500, 3)
                    bConnected = myMeter.Connect()
                Case "4231"
                    ' Same three-step sequence as the serial "4231" case, carried over the HID
                    ' connection. Again, a successful detection followed by a failed command skips
                    ' the 19200 detection.
                    bGotConnectedMeter = False ' //1.4.29

                    myConn = ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                    Try
                        myMeter = MeterManager.GetConnectedMeter(myConn)
                        bGotConnectedMeter = True
                    Catch
                        bConnected = False
                        myConn.DisconnectMeter()

                    End Try
                    If bGotConnectedMeter Then
                        Dim buffer As Byte() = New Byte() {&H51, &H24, &H0, &H0, &H0, &H0, &HA3}
                        Try
                            ' Success only means that the call did not throw; the reply is not
                            ' checked.
                            myConn.SendAndReceive(buffer, 8)
                            bConnected = True
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try


                    End If

                    If bConnected = False AndAlso bGotConnectedMeter = False Then
                        myConn = ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                        Try
                            myMeter = MeterManager.GetConnectedMeter(myConn)
                            bConnected = True
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try
                    End If


                    If bConnected = False Then
                        myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                        Try
                            myMeter = New TeldaLor.PcLink.Meter.Td4243(myConn, 7, 50, 500, 3)
                            bConnected = myMeter.Connect()
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try
                    End If
                Case "4223"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4243(myConn, 7, 50, 500, 3)
                    bConnected = myMeter.Connect()
                ' GenBgmMeter at 19200 first, then Td4222 at 9600. As on the serial path, the
                ' fallback treats a Connect call that did not throw as success.
                Case "4225"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    Try
                        myMeter = New GenBgmMeter(myConn)
                        bConnected = myMeter.Connect()
                    Catch
                        myMeter.Disconnect()
                        bConnected = False
                    End Try

                    If bConnected = False Then
                        myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                        ' The retry argument here is 1, whereas the serial path passes iretry.
                        myMeter = New TeldaLor.PcLink.Meter.Td4222(myConn, 1, 50, 1000, 1)
                        Try
                            bConnected = myMeter.Connect()
                            bConnected = True
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try
                    End If
                Case "4227"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4227(myConn, 7, 50, 500, 3)
                    bConnected = myMeter.Connect()
                Case "4222", "4209", "4207"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4222(myConn, 1, 50, 1000, 1)
                    bConnected = myMeter.Connect()
                Case "4238", "4253", "4255"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    ' The retry argument is 2 here; the "4261" case below passes 3.
                    myMeter = New GenBgmMeter(myConn, 1, 50, 500, 2)
                    bConnected = myMeter.Connect()
                Case "4261"
                    Dim stConnection As New ST_HIDConnection(MeterVID_ST, MeterPID_ST)
                    myMeter = New GenBgmMeter(stConnection, 1, 50, 500, 3)
                    bConnected = myMeter.Connect()
                Case "3213", "3215"
                    ' The same driver is tried at 19200 and then at 9600. Each attempt disconnects
                    ' the HID connection if it throws.
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    Try
                        myMeter = New TeldaLor.PcLink.Meter.Record.Td3213(myConn, 7, 50, 500, 3)
                        bConnected = myMeter.Connect()
                    Catch
                        bConnected = False
                        myConn.DisconnectMeter()
                    End Try

                    If bConnected = False Then
                        myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                        Try
                            myMeter = New TeldaLor.PcLink.Meter.Record.Td3213(myConn, 7, 50, 500, 3)
                            bConnected = myMeter.Connect()
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try
                    End If
                Case "3128"
                    myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    myMeter = New GenBpmMeter(myConn)
                    bConnected = myMeter.Connect()
                Case "3022", "3018", "3026"
                    ' Uses the factory method for the first attempt. The fallback below constructs
                    ' its connection directly.
                    myConn = ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    Try
                        myMeter = New GenBpmMeter(myConn)
                        bConnected = myMeter.Connect()
                    Catch
                        myMeter.Disconnect()
                        bConnected = False
                    End Try

                    ' Reading address 0 confirms the Td3018_527. After that read succeeds,
                    ' bConnected is set True whatever Connect returned.
                    If bConnected = False Then
                        myConn = New SiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate9600)
                        myMeter = New TeldaLor.PcLink.Meter.Td3018_527(myConn, 10, 50, 500, 1)
                        Try
                            bConnected = myMeter.Connect()
                            myMeter.GetMemoryData(&H0, &H0)
                            bConnected = True
                        Catch
                            bConnected = False
                            myConn.DisconnectMeter()
                        End Try


                    End If

                Case Else
                    ' Relies on detection at 19200. A GetConnectedMeter exception reaches the
                    ' outer Catch, which disconnects.
                    myConn = ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, BaudRateType.BaudRate19200)
                    If myConn IsNot Nothing Then
                        myMeter = MeterManager.GetConnectedMeter(myConn)
                        bConnected = True
                    End If


            End Select

            ' Same project-number check as on the serial path. The same three driver types skip
            ' it, and a mismatch calls disConnect.
            If Not TypeOf myMeter Is TeldaLor.PcLink.Meter.Td3018_527 AndAlso Not TypeOf myMeter Is Td4222 AndAlso Not TypeOf myMeter Is Td4243 Then

                If bConnected Then
                    Dim meterInfo As TeldaLor.PcLink.Meter.Record.MeterInfo = myMeter.GetMeterInfo()
                    Dim mtprojectNumber As String
                    If meterInfo.ProjectNo.Length >= 6 Then
                        mtprojectNumber = meterInfo.ProjectNo.Substring(2, 4)

                    Else
                        mtprojectNumber = meterInfo.ProjectNo.Substring(0, 4)
                    End If
                    Console.WriteLine(mtprojectNumber.ToLower())
                    Console.WriteLine(MeterID.ToLower())
                    If mtprojectNumber.ToLower() = MeterID.ToLower() Then
                        bConnected = True
                    Else
                        bConnected = False
                        Me.disConnect()
                    End If

                End If
            End If
        Catch
            ' Any exception disconnects, so a half-opened HID connection is released before False
            ' is returned.
            bConnected = False
            disConnect()
        End Try
        Return bConnected

    End Function

    ''' <summary>
    ''' Releases the driver first and then the shared HID connection. myRSConn is not touched here.
    ''' Errors are swallowed, so repeated calls are harmless, such as ClearRecord calling it after
    ''' clearMemory already did on failure.
    ''' </summary>
    Private Sub disConnect()
        Try
            If myMeter IsNot Nothing Then
                myMeter.Disconnect()
            End If
            If myConn IsNot Nothing Then
                myConn.DisconnectMeter()
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Reconnects with the stored settings. With bMultiUser set, it clears user 1; otherwise it
    ''' clears user 0. The connection is closed on every path. The result is False when either the
    ''' connection or the clear fails.
    ''' </summary>
    Friend Function ClearRecord(ByVal bMultiUser As Boolean) As Boolean
        Dim bClear As Boolean = False

        If ConnectMeter(iComPort, MeterID) = False Then
            disConnect()
            Return False
        End If
        If bMultiUser = True Then
            ' The setting is written and saved before clearing, so it stays 1 even if the clear
            ' then fails.
            My.Settings.SUserNo = 1
            My.Settings.Save()
            bClear = clearMemory(Convert.ToByte(My.Settings.SUserNo))
            disConnect()
        Else
            bClear = clearMemory(0)
            disConnect()
        End If

        Return bClear
    End Function

    ''' <summary>
    ''' Clears one user's records, except on the two-user model ("3261" with sub-model "E"), where
    ''' users 1 and 2 are both cleared whatever UserNo is. True only means that no call threw. Any
    ''' exception disconnects and returns False.
    ''' </summary>
    Private Function clearMemory(ByVal UserNo As Byte) As Boolean
        Try
            Dim mtuserNO As MeterUserNo = CType(UserNo, MeterUserNo)
            ' These three types do not provide MeterInfo, as in getLastNRecord.
            Dim meterinfo As MeterInfo = New MeterInfo("0000", "X", 1)
            ' The placeholder ProjectNo "0000" can never equal "3261", so these three types always
            ' take the single-user branch.
            If Not TypeOf myMeter Is TeldaLor.PcLink.Meter.Td3018_527 AndAlso Not TypeOf myMeter Is Td4222 AndAlso Not TypeOf myMeter Is Td4243 Then meterinfo = myMeter.GetMeterInfo()
            If meterinfo.ProjectNo = "3261" AndAlso meterinfo.SubModel.ToUpper() = "E" Then
                myMeter.ClearAllRecords(CType(1, MeterUserNo))
                myMeter.ClearAllRecords(CType(2, MeterUserNo))
            Else
                myMeter.ClearAllRecords(mtuserNO)
            End If


            Return True

        Catch
            disConnect()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reconnects, writes the clock, and disconnects on every path. It returns False when the
    ''' connection fails or SetDateTime throws.
    ''' </summary>
    Friend Function setTime(ByVal dateTime As Date) As Boolean
        Dim bSetTime As Boolean = False
        bSetTime = ConnectMeter(iComPort, MeterID)
        If bSetTime = True Then
            Try
                myMeter.SetDateTime(dateTime)
                bSetTime = True

            Catch
                bSetTime = False
            End Try


        End If
        Me.disConnect()
        Return bSetTime
    End Function

    ''' <summary>
    ''' Reconnects and downloads at most DataNum records for UserNo into DT. DT becomes Nothing when
    ''' there is no data or a read fails; getLastNRecord shows its own messages for those cases.
    ''' This method only reports a connection failure itself. A True result may come with fewer rows
    ''' than requested.
    ''' </summary>
    Friend Function DownLoad(ByVal UserNo As Byte, ByVal DataNum As Integer, ByRef DT As DataTable) As Boolean
        Dim bDownload As Boolean = False
        bDownload = ConnectMeter(iComPort, MeterID)
        If bDownload Then
            setDB_Spec2Lib(PublicFunction.dt_SoftSetting)
            ' DataNum must fit in Int16, that is at most 32767, or the CType conversion raises
            ' OverflowException.
            DT = getLastNRecord(CType(DataNum, Int16), UserNo)
            If DT Is Nothing Then
                bDownload = False
            End If
        Else
            MessageBox.Show(MainForm.Default.rm.GetString("Msg_ComError"), MainForm.APP_Title)
        End If
        Me.disConnect()


        Return bDownload
    End Function


    Private Sub setDB_Spec2Lib(ByVal dataTable As DataTable)

    End Sub

    ''' <summary>
    ''' Builds a table of readings from record indices 0 up to the limit N, for one user or for both
    ''' users of the two-user model. It returns Nothing when the meter reports no records or a
    ''' negative count, or when any exception occurs. A null record or an unknown record type stops
    ''' the reading but still returns the rows gathered so far.
    ''' </summary>
    Public Function getLastNRecord(ByVal N As Int16, ByVal userNo As Int16) As DataTable
        Dim bKnownRecord As Boolean = True
        Dim progressDialog As DownLoadState = New DownLoadState()
        Dim mtuserNo As MeterUserNo
        mtuserNo = CType(userNo, MeterUserNo)
        Dim bIsEmotionMeter As Boolean = False

        ' Columns added without a type are String columns, so every number stored below is kept as
        ' text. The merge tests therefore compare against the strings "3" and "6".
        Dim dtData As DataTable = New DataTable()

        dtData.Columns.Add("UserNo")
        dtData.Columns.Add("MDate")
        dtData.Columns.Add("MTime")
        dtData.Columns.Add("PParasType")
        dtData.Columns.Add("PParasSubType")
        dtData.Columns.Add("PValue1")
        dtData.Columns.Add("PValue2")
        dtData.Columns.Add("PValue3")
        dtData.Columns.Add("PMeterSlotType")
        dtData.Columns.Add("PAPSlot")
        dtData.Columns.Add("SMPType")
        dtData.Columns.Add("SValue1")
        dtData.Columns.Add("Note")
        dtData.Columns.Add("MeterNo")
        dtData.Columns.Add("SaveDTime")
        dtData.Columns.Add("PMeasuredStatus")
        dtData.Columns.Add("SMeasuredStatus")

        Try
            Dim row As DataRow
            Dim mtinfo As MeterInfo
            ' The three types that are not asked for info get a placeholder, so they never take
            ' the two-user path and never match "4235".
            If Not TypeOf myMeter Is TeldaLor.PcLink.Meter.Td3018_527 AndAlso Not TypeOf myMeter Is Td4222 AndAlso Not TypeOf myMeter Is Td4243 Then
                mtinfo = myMeter.GetMeterInfo()
            Else
                mtinfo = New MeterInfo("0000", "X", 1)
            End If

            Dim iRecord_mp As Integer = 0
            Dim iRecord_sp As Integer = 0
            Dim amount As Integer = 0

            If mtinfo.ProjectNo = "3261" AndAlso mtinfo.SubModel.ToUpper() = "E" Then
                bIsEmotionMeter = True
            End If

            ' Two-user model: users 1 and 2 are read one after the other into the same table.
            If bIsEmotionMeter Then
                iRecord_mp = myMeter.GetRecordAmount(CType(1, MeterUserNo))
                iRecord_sp = myMeter.GetRecordAmount(CType(2, MeterUserNo))
                ' 65535 marks an empty user, who has no records to read.
                If iRecord_mp = 65535 Then iRecord_mp = 0
                If iRecord_sp = 65535 Then iRecord_sp = 0
                ' Example: user 1 reports 30 and user 2 reports 65535, which becomes 0, so amount
                ' is 30. With N = 20, 20 records are read from user 1 and none from user 2. The
                ' progress maximum stays 30, because it is set from the sum before capping.
                amount = iRecord_mp + iRecord_sp
                If amount = 0 OrElse amount = 65535 Then
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_NoDataInMeter"), MainForm.APP_Title)
                    Return Nothing
                ElseIf amount < 0 Then
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_DllError"), MainForm.APP_Title)
                    Return Nothing
                End If
                ' Each user is capped separately, so up to 2N rows can be read before any merging.
                iRecord_mp = Math.Min(iRecord_mp, N)
                iRecord_sp = Math.Min(iRecord_sp, N)


                progressDialog.Owner = Form.ActiveForm
                progressDialog.Label1.Text = "abc"
                progressDialog.ProgressBar1.Maximum = amount
                progressDialog.Show()
                Dim iLoadingNumber As Integer = 0
                ' The inner loop bound is always iRecord_mp. On the second pass, iRecord_mp is
                ' overwritten with user 2's capped count, and j is used as the user number.
                For j As Integer = 1 To 2
                    If j = 2 Then
                        iRecord_mp = iRecord_sp
                    End If

                    For i As Integer = 0 To iRecord_mp - 1
                        iLoadingNumber += 1
                        progressDialog.setContent(MainForm.Default.rm.GetString("Download") & "...")
                        row = dtData.NewRow

                        ' These defaults fill the columns a reading does not set. Status 3 in
                        ' SMeasuredStatus marks a row that has not yet absorbed a second reading,
                        ' and the merge test below relies on that.
                        row("UserNo") = 0
                        row("SMPType") = 0
                        row("SValue1") = 0
                        row("PAPSlot") = 0
                        row("Note") = String.Empty
                        row("MeterNo") = 0
                        row("SaveDTime") = " "
                        row("PMeasuredStatus") = 3
                        row("SMeasuredStatus") = 3
                        Dim meterRecord As AbstractRecord = myMeter.GetRecord(i, CType(j, MeterUserNo))
                        If meterRecord IsNot Nothing Then


                            ' The order of these tests matters. "BloodGlucose2in1" contains
                            ' "BloodGlucose", so a 2in1 record would fall into the plain glucose
                            ' branch if that test came first.
                            If meterRecord.[GetType]().ToString().Contains("BloodGlucose2in1") Then
                                Dim bgl2in1 As BloodGlucose2in1 = CType(meterRecord, BloodGlucose2in1)
                                Dim MeasureDateTime As Date = bgl2in1.MeasureDateTime
                                ' The en-US culture keeps the date separator as "/" whatever the
                                ' system culture is. MTime is formatted with the current culture.
                                row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                                row("MTime") = MeasureDateTime.ToString("HH:mm")
                                row("PParasType") = CInt(ParasType.Is2in1)
                                row("PParasSubType") = CInt(bgl2in1.BloodPara2).ToString()
                                row("PMeasuredStatus") = CInt(bgl2in1.MeasuredStatus)
                                row("PValue1") = bgl2in1.Glucose.ToString()
                                row("PValue2") = "0"
                                row("PValue3") = "0"
                                row("PMeterSlotType") = CInt(bgl2in1.BloodPara1).ToString()

                            ElseIf meterRecord.[GetType]().ToString().Contains("BloodGlucose") Then
                                Dim bgl As BloodGlucose = CType(meterRecord, BloodGlucose)
                                Dim MeasureDateTime As Date = bgl.MeasureDateTime
                                row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                                row("MTime") = MeasureDateTime.ToString("HH:mm")
                                row("PParasType") = CInt(ParasType.MP)
                                row("PParasSubType") = CInt(bgl.BloodPara2).ToString()
                                row("PMeasuredStatus") = CInt(bgl.MeasuredStatus)
                                row("PValue1") = bgl.Value.ToString()
                                row("PValue2") = "0"
                                row("PValue3") = "0"
                                row("PMeterSlotType") = CInt(bgl.BloodPara1).ToString()
                            ElseIf meterRecord.[GetType]().ToString().Contains("BloodPressure") Then
                                Dim bpress As BloodPressure = CType(meterRecord, BloodPressure)
                                Dim MeasureDateTime As Date = bpress.MeasureDateTime
                                row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                                row("MTime") = MeasureDateTime.ToString("HH:mm")
                                row("PParasType") = CInt(ParasType.BP)
                                row("PParasSubType") = "0"
                                row("PValue1") = bpress.Systolic.ToString()
                                row("PValue2") = bpress.Diastolic.ToString()
                                row("PValue3") = bpress.Pulse.ToString()
                                row("PMeterSlotType") = "0"
                            ElseIf meterRecord.[GetType]().ToString().Contains("Temperature") Then

                                Dim temperature As Temperature = CType(meterRecord, Temperature)
                                Dim MeasureDateTime As Date = temperature.MeasureDateTime
                                row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                                row("MTime") = MeasureDateTime.ToString("HH:mm")
                                row("PParasType") = CInt(ParasType.IRT)
                                row("PParasSubType") = CInt(temperature.ObjectType).ToString()
                                ' Temperatures are stored as tenths in whole numbers: 36.7 becomes
                                ' 367.0 and is stored as "367". Convert.ToInt32 rounds halves to
                                ' the even neighbour.
                                row("PValue1") = Convert.ToInt32(temperature.ObjectTemperature * 10).ToString()
                                row("PValue2") = Convert.ToInt32(temperature.AmbientTemperature * 10).ToString()
                                row("PValue3") = "0"
                                row("PMeterSlotType") = "0"
                            Else
                                ' Unknown type: the row is not added, a message is shown, and
                                ' reading for the current user stops.
                                bKnownRecord = False
                            End If
                            If bKnownRecord Then
                                dtData.Rows.Add(row)
                            Else
                                MessageBox.Show(MainForm.Default.rm.GetString("Msg_ReadMeterData"), MainForm.APP_Title)
                                Exit For
                            End If
                            If dtData.Rows.Count >= 2 Then
                                ' Folds a reading into the row before it. The conditions are: both
                                ' rows have the same MDate and MTime, the earlier row's
                                ' SMeasuredStatus is still "3", MPShow is at least 0x80, and the
                                ' new row's subtype is "6". The earlier row then gets SMPType "6",
                                ' SValue1 from the new row's PValue1, and the new row's status.
                                ' The new row is then removed, so two readings taken in the same
                                ' minute end up as one row.
                                If dtData.Rows(dtData.Rows.Count - 2)("MDate").ToString() = dtData.Rows(dtData.Rows.Count - 1)("MDate").ToString() AndAlso dtData.Rows(dtData.Rows.Count - 2)("MTime").ToString() = dtData.Rows(dtData.Rows.Count - 1)("MTime").ToString() AndAlso dtData.Rows(dtData.Rows.Count - 2)("SMeasuredStatus").ToString() = "3" AndAlso My.Settings.MPShow - &H80 >= 0 AndAlso dtData.Rows(dtData.Rows.Count - 1)("PParasSubType").ToString() = "6" Then
                                    dtData.Rows(dtData.Rows.Count - 2)("SMPType") = dtData.Rows(dtData.Rows.Count - 1)("PParasSubType").ToString()
                                    dtData.Rows(dtData.Rows.Count - 2)("SValue1") = dtData.Rows(dtData.Rows.Count - 1)("PValue1").ToString()
                                    dtData.Rows(dtData.Rows.Count - 2)("SMeasuredStatus") = dtData.Rows(dtData.Rows.Count - 1)("PMeasuredStatus").ToString()
                                    dtData.Rows.RemoveAt(dtData.Rows.Count - 1)
                                End If
                            End If
                        Else
                            ' A null record shows a read error and stops reading for the current
                            ' user.
                            MessageBox.Show(MainForm.Default.rm.GetString("Msg_ReadMeterData"), MainForm.APP_Title)
                            Exit For
                        End If
                    Next i
                Next j
            Else
                ' Single-user path: reads only mtuserNo.
                amount = myMeter.GetRecordAmount(mtuserNo)
                If amount = 0 OrElse amount = 65535 Then
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_NoDataInMeter"), MainForm.APP_Title)
                    Return Nothing
                ElseIf amount < 0 Then
                    MessageBox.Show(MainForm.Default.rm.GetString("Msg_DllError"), MainForm.APP_Title)
                    Return Nothing
                End If
                ' Example: the meter reports 120 and N is 50, so indices 0 to 49 are read and the
                ' progress maximum is 50.
                amount = Math.Min(amount, N)
                progressDialog.Owner = Form.ActiveForm
                progressDialog.Label1.Text = "abc"
                progressDialog.ProgressBar1.Maximum = amount
                progressDialog.Show()

                ' The spec limits are copied from row 0 of the software settings table into the
                ' driver before any GetRecord call. Each DirectCast needs myMeter to be a
                ' GenBgmMeter; any other driver raises InvalidCastException, which the Catch below
                ' handles by returning Nothing.
                DirectCast(myMeter, GenBgmMeter).SpecGlucoseLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecGlucoseLow").ToString.Replace(",", ".")))
                ' Commas are turned into dots, and Val reads the number with a dot, so a spec stored
                ' as "5.5" is rounded to a whole number.
                DirectCast(myMeter, GenBgmMeter).SpecGlucoseHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecGlucoseHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecKetoneLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecKetoneLow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecKetoneHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecKetoneHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecCHOLLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecCHOLLow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecCHOLHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecCHOLHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecUALow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecUALow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecUAHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecUAHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecLACLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecLACLow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecLACHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecLACHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecHbLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecHbLow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecHbHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecHbHigh").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecHCTLow = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecHCTLow").ToString.Replace(",", ".")))
                DirectCast(myMeter, GenBgmMeter).SpecHCTHigh = System.Convert.ToInt16(Val(PublicFunction.dt_SoftSetting.Rows(0)("SpecHCTHigh").ToString.Replace(",", ".")))
                ' Reads indices 0 to amount - 1 in order. Each row passes through the same type
                ' branches and the same merge step as on the two-user path.
                For i As Integer = 0 To amount - 1
                    progressDialog.setContent(MainForm.Default.rm.GetString("Download") & "...")
                    row = dtData.NewRow

                    row("UserNo") = 0
                    row("SMPType") = 0
                    row("SValue1") = 0
                    row("PAPSlot") = 0
                    row("Note") = String.Empty
                    row("MeterNo") = 0
                    row("SaveDTime") = " "
                    row("PMeasuredStatus") = 3
                    row("SMeasuredStatus") = 3
                    Dim meterRecord As AbstractRecord = myMeter.GetRecord(i, mtuserNo)
                    If meterRecord IsNot Nothing Then


                        If meterRecord.[GetType]().ToString().Contains("BloodGlucose2in1") Then
                            Dim bgl2in1 As BloodGlucose2in1 = CType(meterRecord, BloodGlucose2in1)
                            Dim MeasureDateTime As Date = bgl2in1.MeasureDateTime
                            row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                            row("MTime") = MeasureDateTime.ToString("HH:mm")
                            row("PParasType") = CInt(ParasType.Is2in1)
                            row("PParasSubType") = CInt(bgl2in1.BloodPara2).ToString()
                            row("PMeasuredStatus") = CInt(bgl2in1.MeasuredStatus)
                            row("PValue1") = bgl2in1.Glucose.ToString()
                            row("PValue2") = "0"
                            row("PValue3") = "0"
                            row("PMeterSlotType") = CInt(bgl2in1.BloodPara1).ToString()

                        ElseIf meterRecord.[GetType]().ToString().Contains("BloodGlucose") Then
                            Dim bgl As BloodGlucose = CType(meterRecord, BloodGlucose)
                            Dim MeasureDateTime As Date = bgl.MeasureDateTime
                            row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                            row("MTime") = MeasureDateTime.ToString("HH:mm")
                            row("PParasType") = CInt(ParasType.MP)
                            ' This override of the subtype to "7" exists only on the single-user
                            ' path.
                            If mtinfo.ProjectNo = "4235" Then 'TD-4235 2B
                                row("PParasSubType") = "7"
                            Else
                                row("PParasSubType") = CInt(bgl.BloodPara2).ToString()
                            End If

                            row("PMeasuredStatus") = CInt(bgl.MeasuredStatus)
                            row("PValue1") = bgl.Value.ToString()
                            row("PValue2") = "0"
                            row("PValue3") = "0"
                            row("PMeterSlotType") = CInt(bgl.BloodPara1).ToString()
                        ElseIf meterRecord.[GetType]().ToString().Contains("BloodPressure") Then
                            Dim bpress As BloodPressure = CType(meterRecord, BloodPressure)
                            Dim MeasureDateTime As Date = bpress.MeasureDateTime
                            row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                            row("MTime") = MeasureDateTime.ToString("HH:mm")
                            row("PParasType") = CInt(ParasType.BP)
                            row("PParasSubType") = "0"
                            row("PValue1") = bpress.Systolic.ToString()
                            row("PValue2") = bpress.Diastolic.ToString()
                            row("PValue3") = bpress.Pulse.ToString()
                            row("PMeterSlotType") = "0"
                        ElseIf meterRecord.[GetType]().ToString().Contains("Temperature") Then

                            Dim temperature As Temperature = CType(meterRecord, Temperature)
                            Dim MeasureDateTime As Date = temperature.MeasureDateTime
                            row("MDate") = MeasureDateTime.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
                            row("MTime") = MeasureDateTime.ToString("HH:mm")
                            row("PParasType") = CInt(ParasType.IRT)
                            row("PParasSubType") = CInt(temperature.ObjectType).ToString()
                            ' On this path temperature rows get PMeasuredStatus 0. The two-user
                            ' path leaves them at the default 3.
                            row("PMeasuredStatus") = 0
                            row("PValue1") = Convert.ToInt32(temperature.ObjectTemperature * 10).ToString()
                            row("PValue2") = Convert.ToInt32(temperature.AmbientTemperature * 10).ToString()
                            row("PValue3") = "0"
                            row("PMeterSlotType") = "0"
                        Else
                            bKnownRecord = False
                        End If
                        If bKnownRecord Then
                            dtData.Rows.Add(row)
                        Else
                            MessageBox.Show(MainForm.Default.rm.GetString("Msg_ReadMeterData"), MainForm.APP_Title)
                            Exit For
                        End If
                        If dtData.Rows.Count >= 2 Then
                            ' Same same-minute merge as on the two-user path. It always looks only
                            ' at the last two rows of the table.
                            If dtData.Rows(dtData.Rows.Count - 2)("MDate").ToString() = dtData.Rows(dtData.Rows.Count - 1)("MDate").ToString() AndAlso dtData.Rows(dtData.Rows.Count - 2)("MTime").ToString() = dtData.Rows(dtData.Rows.Count - 1)("MTime").ToString() AndAlso dtData.Rows(dtData.Rows.Count - 2)("SMeasuredStatus").ToString() = "3" AndAlso My.Settings.MPShow - &H80 >= 0 AndAlso dtData.Rows(dtData.Rows.Count - 1)("PParasSubType").ToString() = "6" Then
                                dtData.Rows(dtData.Rows.Count - 2)("SMPType") = dtData.Rows(dtData.Rows.Count - 1)("PParasSubType").ToString()
                                dtData.Rows(dtData.Rows.Count - 2)("SValue1") = dtData.Rows(dtData.Rows.Count - 1)("PValue1").ToString()
                                dtData.Rows(dtData.Rows.Count - 2)("SMeasuredStatus") = dtData.Rows(dtData.Rows.Count - 1)("PMeasuredStatus").ToString()
                                dtData.Rows.RemoveAt(dtData.Rows.Count - 1)
                            End If
                        End If
                    Else
                        MessageBox.Show(MainForm.Default.rm.GetString("Msg_ReadMeterData"), MainForm.APP_Title)
                        Exit For
                    End If
                Next i
            End If
            ' Normal end: the meter is disconnected and the dialog is closed before the table is
            ' returned, even if reading stopped early.
            disConnect()
            progressDialog.Close()
            Return dtData
        Catch ex As Exception
            ' Any exception shows the read error, disconnects, closes the dialog and returns
            ' Nothing, so rows read before the failure are dropped.
            MessageBox.Show(MainForm.Default.rm.GetString("Msg_ReadMeterData"), MainForm.APP_Title)
            disConnect()
            progressDialog.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Packs the first parameter into the high four bits and adds the second, then writes the
    ''' result as two hex digits. Example: values 1 and 6 give 16 + 6 = 22, which is "16" in hex.
    ''' Values 0 and 5 give "5", padded to "05".
    ''' </summary>
    Private Function jBGType(ByVal bloodParameter1 As BloodParameter1, ByVal bloodParameter2 As BloodParameter2) As String
        Dim bGtype As String = ""
        Dim bgtValue As Integer = bloodParameter1 << &H4
        bgtValue = bgtValue + bloodParameter2
        bGtype = Convert.ToString(bgtValue, 16)
        bGtype = bGtype.PadLeft(2, "0")
        Return bGtype

    End Function

    ''' <summary>
    ''' Maps a pair of parameter names, compared without regard to case, to a localized label. Only
    ''' gen with glucose, gen with ketone, ac and pc produce text. Every other pair, including all
    ''' qc pairs, returns an empty string.
    ''' </summary>
    Private Function findBGTypeName(ByVal BloodParameter_1 As String, ByVal BloodParameter_2 As String) As String
        Dim bgType As String = String.Empty
        Select Case BloodParameter_1.ToLower()
            Case "gen"
                Select Case BloodParameter_2.ToLower()
                    Case "glucose"
                        bgType = MainForm.Default.rm.GetString("Gen")
                    Case "ketone"
                        bgType = MainForm.Default.rm.GetString("Ketone")
                    Case "ua"
                    Case "chol"
                    Case "hb"
                    Case "lactate"
                End Select
            Case "ac"
                bgType = MainForm.Default.rm.GetString("AC")
            Case "pc"
                bgType = MainForm.Default.rm.GetString("PC")
            Case "qc"
                Select Case BloodParameter_2.ToLower()
                    Case "glucose"
                    Case "hct"
                    Case "ketone"
                    Case "ua"
                    Case "chol"
                    Case "hb"
                    Case "lactate"
                End Select
        End Select
        Return bgType
    End Function

End Class
