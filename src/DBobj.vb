' Holds one Jet OLE DB connection to a password-protected database file and runs queries over it.
' Every method shares objConn; the adapter-based helpers fill DataTables, while ExecuteCmdPar
' opens the connection itself and returns a live reader. The getUserSlot overloads read one user's
' seven profile times and map a time of day to slot 1 to 8, or 0. Before comparing, formatTime
' cuts both sides down to hour and minute on today's date.
Imports System.Data.OleDb
Friend Class DBobj
    Dim objConn As OleDbConnection
    Sub New()
        Try
            Dim ConnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=TeldalorData\Result.teldalor;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            objConn = New OleDb.OleDbConnection(ConnStr)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reports a failed Open as False instead of throwing.
    ''' </summary>
    Public Function ConnectDB() As Boolean
        Try
            objConn.Open()
            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function
    Public Function DisconnectDB() As Boolean
        Try
            If objConn.State <> ConnectionState.Closed Then objConn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fill opens a closed connection and closes it again, so ConnectDB isn't needed first; any
    ''' failure returns Nothing, not an empty table.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String) As DataTable
        Try
            Dim DS As New DataTable
            Dim DA As New OleDbDataAdapter(SQL, objConn)
            DA.Fill(DS)
            Return DS
        Catch ex As Exception

            Return Nothing
        End Try
    End Function

    Public Function getUserDataTable(ByVal UserID As String) As DataTable
        Dim dt As New DataTable
        Try
            ' OLE DB binds the ? placeholder by position, so the parameter name is only a label; a
            ' Nothing UserID is sent as an empty string.
            Dim mySQL = "select *    from UserProfile  where UP_UserID = ?"
            Dim DA As New OleDbDataAdapter(mySQL, objConn)
            DA.SelectCommand.Parameters.AddWithValue("@UserID", If(UserID, ""))
            DA.Fill(dt)
            Return dt
        Catch ex As Exception
            ' getUserSlot reads the profile row, so a failed query is passed on.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Slot 1 runs from 00:00 through UP_Time1, slot k from just after Time(k-1) through Time k,
    ''' and slot 8 to 23:59; with times 07:00, 09:00, 11:00, 13:00, 17:00, 19:00, 21:00, an input of
    ''' 10:15 is past 09:00 but not past 11:00 and gives 3.
    ''' </summary>
    Function getUserSlot(ByVal UserID As String, ByVal MTime As DateTime) As Short
        Dim hr As Integer = MTime.Hour
        ' Rebuilding from an hour:minute string drops the seconds and moves the time to today's
        ' date, as formatTime does for the profile times: 14:37:52 becomes 14:37:00.
        MTime = Convert.ToDateTime(hr.ToString() & ":" & MTime.Minute.ToString())

        Dim dt = getUserDataTable(UserID)
        Dim time(8) As DateTime
        time(0) = Convert.ToDateTime("00:00")
        ' An unknown UserID returns no row, so Rows(0) throws.
        time(1) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time1").ToString()))
        time(2) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time2").ToString()))
        time(3) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time3").ToString()))
        time(4) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time4").ToString()))
        time(5) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time5").ToString()))
        time(6) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time6").ToString()))
        time(7) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time7").ToString()))
        time(8) = Convert.ToDateTime("23:59")

        If MTime >= time(0) AndAlso MTime <= time(1) Then
            Return 1
        ElseIf MTime > time(1) AndAlso MTime <= time(2) Then
            Return 2
        ElseIf MTime > time(2) AndAlso MTime <= time(3) Then
            Return 3
        ElseIf MTime > time(3) AndAlso MTime <= time(4) Then
            Return 4
        ElseIf MTime > time(4) AndAlso MTime <= time(5) Then
            Return 5
        ElseIf MTime > time(5) AndAlso MTime <= time(6) Then
            Return 6
        ElseIf MTime > time(6) AndAlso MTime <= time(7) Then
            Return 7
        ElseIf MTime > time(7) AndAlso MTime <= time(8) Then
            Return 8
        End If

        ' With ascending profile times every minute of the day hits a branch, so 0 means the times
        ' are out of order.
        Return 0
    End Function

    ''' <summary>
    ''' Slots 2-3, 4-5 and 6-7 are taken as pairs spanning Time1 to Time3, Time3 to Time5 and Time5
    ''' to Time7, and BGType picks the slot within a pair.
    ''' </summary>
    Function getUserSlot(ByVal UserID As String, ByVal MTime As DateTime, ByVal BGType As String) As Short
        Dim hr As Integer = MTime.Hour
        MTime = Convert.ToDateTime(hr.ToString() & ":" & MTime.Minute.ToString())

        Dim dt = getUserDataTable(UserID)
        Dim time(8) As DateTime
        time(0) = Convert.ToDateTime("00:00")
        time(1) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time1").ToString()))
        time(2) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time2").ToString()))
        time(3) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time3").ToString()))
        time(4) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time4").ToString()))
        time(5) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time5").ToString()))
        time(6) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time6").ToString()))
        time(7) = formatTime(Convert.ToDateTime(dt.Rows(0)("UP_Time7").ToString()))
        time(8) = Convert.ToDateTime("23:59")


        If MTime >= time(0) AndAlso MTime <= time(1) Then
            Return 1
        ElseIf MTime > time(1) AndAlso MTime <= time(3) Then
            ' BGType is read as hex and shifted right four bits, keeping its upper digit: 1 takes
            ' the lower slot, 2 the higher, anything else splits at the middle time; at 10:15 with
            ' the times above, "10" gives 2, "20" gives 3 and "05" gives 2 because 10:15 is not
            ' past 11:00.
            Select Case Convert.ToInt32(BGType, 16) >> 4
                Case 1
                    Return 2
                Case 2
                    Return 3
                Case Else
                    If MTime > time(2) Then Return 3
                    Return 2
            End Select
        ElseIf MTime > time(3) AndAlso MTime <= time(5) Then
            Select Case Convert.ToInt32(BGType, 16) >> 4
                Case 1
                    Return 4
                Case 2
                    Return 5
                Case Else
                    If MTime > time(4) Then Return 5
                    Return 4
            End Select
        ElseIf MTime > time(5) AndAlso MTime <= time(7) Then
            Select Case Convert.ToInt32(BGType, 16) >> 4
                Case 1
                    Return 6
                Case 2
                    Return 7
                Case Else
                    If MTime > time(6) Then Return 7
                    Return 6
            End Select
        ElseIf MTime > time(7) AndAlso MTime <= time(8) Then
            Return 8
        End If

        Return 0

    End Function

    Public Function formatTime(ByVal dt As DateTime) As DateTime
        Dim hr As Integer = dt.Hour()
        Return Convert.ToDateTime(hr.ToString() & ":" & dt.Minute.ToString())
    End Function

    ''' <summary>
    ''' Returns a reader that keeps the connection open, so the caller must close it when done; any
    ''' failure returns Nothing.
    ''' </summary>
    Public Function ExecuteCmdPar(ByVal SQL As String, ByVal parameters As OleDbParameterCollection) As OleDb.OleDbDataReader
        Try
            If objConn.State <> ConnectionState.Open Then objConn.Open()
            Dim objCmd As OleDbCommand = New OleDbCommand(SQL, objConn)
            Dim myReader As OleDbDataReader
            If parameters IsNot Nothing Then
                objCmd.Parameters.Clear()
                ' Name and value are copied into new parameters because an OleDbParameter already
                ' in one collection can't be added to another.
                For Each p As OleDbParameter In parameters
                    objCmd.Parameters.AddWithValue(p.ParameterName, p.Value)
                Next
            End If

            myReader = objCmd.ExecuteReader

            Return myReader
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
