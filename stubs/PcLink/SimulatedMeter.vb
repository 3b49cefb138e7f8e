' Stand-in for the meter link library (a simulated meter, not the real device library).
'
' THE SIMULATED METER
' The meter is a plain text file that a tester writes. The environment variable TELDALOR_METER_FILE
' holds its path. While the variable is unset or empty, or the file does not exist, no meter answers
' on any link (port, HID device or speed). Otherwise the meter answers on every link alike.
'
' Format: UTF-8 text, one item per line. Blank lines and lines starting with # are ignored. Every
' other line is key=value, with blanks around key and value ignored:
'
'   project=4243          required, the project number GetMeterInfo reports. The program's check
'                         compares characters 3-6 of a value of 6 or more characters ("TD4243"),
'                         else the first 4, with its meter ID. Its special cases compare the whole
'                         value with "3261" and "4235", so write the 4 digits alone.
'   submodel=E            optional, default empty (project 3261 with submodel E has users 1 and 2)
'   clock=2024/05/01 09:30:00
'                         optional, format yyyy/MM/dd HH:mm:ss; SetDateTime writes or replaces it
'   reading=<time>;<kind>;<values>;<slot>;<subtype>;<status>;<user>
'                         one line per stored reading, in any order
'
' Reading fields, separated by ';'. The last four may be left empty or left out, taking the default:
'   time     yyyy/MM/dd HH:mm or yyyy/MM/dd HH:mm:ss
'   kind     glucose | glucose2in1 | bp | temperature
'   values   glucose, glucose2in1: one whole number in raw units (glucose and cholesterol mg/dL,
'              ketone mmol/L x 30, UA mg/dL x 10, Hb g/dL x 10, lactate mmol/L x 9.008, HCT %)
'            bp: systolic/diastolic/pulse, whole numbers (mmHg, mmHg, beats per minute)
'            temperature: object/ambient in degrees Celsius, '.' as decimal point, e.g. 36.6/24
'   slot     glucose kinds only: 0 Gen, 1 AC (before meal), 2 PC (after meal), 3 QC (control);
'              default 0
'   subtype  glucose kinds: 0 glucose, 6 HCT, 7 ketone, 8 UA, 9 cholesterol, 11 Hb, 12 lactate
'              (other whole numbers pass through); temperature: the object type; default 0
'   status   glucose kinds only: 0 normal, 1 Lo, 2 Hi; default 0
'   user     the user memory, 1 and up; default 1
' Fields a kind does not use are still checked, then ignored.
'
' Readings: index 0 is the newest; readings with the same time keep their file order (so put an
' HCT reading right after the glucose reading it belongs to). Asking for user 0 means every reading,
' which on a single-user meter is its only user. ClearAllRecords deletes the matching reading lines
' and rewrites the file; every other line stays as it was.
'
' A malformed file makes the meter not answer; the reason, with the line number, goes to standard
' error.
Imports System.Globalization
Imports System.IO
Imports TeldaLor.PcLink.Meter.Record

Namespace TeldaLor.PcLink.Connection

    Friend NotInheritable Class SimulatedMeter
        Friend Const FileVariable As String = "TELDALOR_METER_FILE"
        Private Const ClockFormat As String = "yyyy/MM/dd HH:mm:ss"
        Private Shared ReadOnly ReadingTimeFormats As String() = {"yyyy/MM/dd HH:mm", "yyyy/MM/dd HH:mm:ss"}

        Private NotInheritable Class Entry
            Friend LineIndex As Integer
            Friend User As Integer
            Friend Record As AbstractRecord
        End Class

        Private ReadOnly path As String
        Private ReadOnly lines As String()
        Private ReadOnly entries As List(Of Entry)   ' newest first
        Private projectLine As Integer = -1
        Private clockLine As Integer = -1

        Friend ReadOnly Property ProjectNo As String = ""
        Friend ReadOnly Property SubModel As String = ""

        ''' <summary>
        ''' Reads the meter file. Throws IOException when no meter answers on the link and
        ''' FormatException when the file is malformed.
        ''' </summary>
        Friend Shared Function Load(linkName As String) As SimulatedMeter
            Dim path As String = Environment.GetEnvironmentVariable(FileVariable)
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
                Throw New IOException("No meter answers on " & linkName & ".")
            End If
            Try
                Return New SimulatedMeter(path, File.ReadAllLines(path))
            Catch ex As FormatException
                Console.Error.WriteLine(ex.Message)
                Throw
            End Try
        End Function

        Private Sub New(path As String, lines As String())
            Me.path = path
            Me.lines = lines
            Dim found As New List(Of Entry)
            For i As Integer = 0 To lines.Length - 1
                Dim line As String = lines(i).Trim()
                If line.Length = 0 OrElse line.StartsWith("#") Then Continue For
                Dim eq As Integer = line.IndexOf("="c)
                If eq < 0 Then Throw Bad(i, "expected key=value")
                Dim value As String = line.Substring(eq + 1).Trim()
                Select Case line.Substring(0, eq).Trim().ToLowerInvariant()
                    Case "project"
                        _ProjectNo = value
                        projectLine = i
                    Case "submodel"
                        _SubModel = value
                    Case "clock"
                        ParseTime(value, {ClockFormat}, i)
                        clockLine = i
                    Case "reading"
                        found.Add(ParseReading(value, i))
                    Case Else
                        Throw Bad(i, "unknown key '" & line.Substring(0, eq).Trim() & "'")
                End Select
            Next
            If ProjectNo.Length = 0 Then Throw Bad(-1, "no project= line")
            entries = found.OrderByDescending(Function(e) e.Record.MeasureDateTime).ToList()
        End Sub

        Friend Function ReadingCount(user As Integer) As Integer
            Return OfUser(user).Count
        End Function

        ''' <summary>The user's reading at index (0 the newest), or Nothing when there is none.</summary>
        Friend Function ReadingAt(index As Integer, user As Integer) As AbstractRecord
            Dim mine As List(Of Entry) = OfUser(user)
            If index < 0 OrElse index >= mine.Count Then Return Nothing
            Return mine(index).Record
        End Function

        Friend Sub ClearReadings(user As Integer)
            Dim gone As New HashSet(Of Integer)(OfUser(user).Select(Function(e) e.LineIndex))
            File.WriteAllLines(path, lines.Where(Function(l, i) Not gone.Contains(i)))
        End Sub

        Friend Sub SetClock(value As Date)
            Dim kept As New List(Of String)(lines)
            Dim text As String = "clock=" & value.ToString(ClockFormat, CultureInfo.InvariantCulture)
            If clockLine >= 0 Then
                kept(clockLine) = text
            Else
                kept.Insert(projectLine + 1, text)
            End If
            File.WriteAllLines(path, kept)
        End Sub

        Private Function OfUser(user As Integer) As List(Of Entry)
            Return entries.Where(Function(e) user = 0 OrElse e.User = user).ToList()
        End Function

        Private Function ParseReading(text As String, i As Integer) As Entry
            Dim f As String() = text.Split(";"c).Select(Function(s) s.Trim()).ToArray()
            If f.Length < 3 OrElse f.Length > 7 Then
                Throw Bad(i, "a reading is time;kind;values;slot;subtype;status;user (the last four may be left out)")
            End If
            Dim time As Date = ParseTime(f(0), ReadingTimeFormats, i)
            Dim slot As Integer = OptionalField(f, 3, 0, 3, i)
            Dim subType As Integer = OptionalField(f, 4, 0, Integer.MaxValue, i)
            Dim status As Integer = OptionalField(f, 5, 0, 2, i)
            Dim user As Integer = OptionalField(f, 6, 1, Integer.MaxValue, i)
            Dim values As String() = f(2).Split("/"c)
            Dim record As AbstractRecord
            Select Case f(1).ToLowerInvariant()
                Case "glucose"
                    record = New BloodGlucose(time, WholeNumbers(values, 1, i)(0), slot, subType, status)
                Case "glucose2in1"
                    record = New BloodGlucose2in1(time, WholeNumbers(values, 1, i)(0), slot, subType, status)
                Case "bp"
                    Dim v As Integer() = WholeNumbers(values, 3, i)
                    record = New BloodPressure(time, v(0), v(1), v(2))
                Case "temperature"
                    Dim t As Double() = New Double(1) {}
                    If values.Length <> 2 OrElse
                       Not Double.TryParse(values(0), NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, t(0)) OrElse
                       Not Double.TryParse(values(1), NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, t(1)) Then
                        Throw Bad(i, "temperature values are object/ambient in degrees Celsius, e.g. 36.6/24")
                    End If
                    record = New Temperature(time, subType, t(0), t(1))
                Case Else
                    Throw Bad(i, "kind must be glucose, glucose2in1, bp or temperature")
            End Select
            Return New Entry With {.LineIndex = i, .User = user, .Record = record}
        End Function

        ''' <summary>Field index as a whole number in min..max; an empty or missing field is min.</summary>
        Private Function OptionalField(f As String(), index As Integer, min As Integer, max As Integer, i As Integer) As Integer
            If f.Length <= index OrElse f(index).Length = 0 Then Return min
            Dim n As Integer
            If Not Integer.TryParse(f(index), NumberStyles.None, CultureInfo.InvariantCulture, n) OrElse n < min OrElse n > max Then
                Throw Bad(i, "field " & (index + 1) & " must be a whole number from " & min & " to " & max)
            End If
            Return n
        End Function

        Private Function WholeNumbers(values As String(), count As Integer, i As Integer) As Integer()
            Dim n As Integer() = New Integer(count - 1) {}
            If values.Length <> count Then Throw Bad(i, "expected " & count & " value(s) separated by /")
            For k As Integer = 0 To count - 1
                If Not Integer.TryParse(values(k).Trim(), NumberStyles.None, CultureInfo.InvariantCulture, n(k)) Then
                    Throw Bad(i, "values must be whole numbers, not '" & values(k) & "'")
                End If
            Next
            Return n
        End Function

        Private Function ParseTime(text As String, formats As String(), i As Integer) As Date
            Dim value As Date
            If Not Date.TryParseExact(text, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then
                Throw Bad(i, "time must be " & String.Join(" or ", formats))
            End If
            Return value
        End Function

        Private Function Bad(i As Integer, message As String) As FormatException
            Return New FormatException("Meter file " & path & If(i >= 0, " line " & (i + 1), "") & ": " & message & ".")
        End Function
    End Class

End Namespace
