Imports System.Data.SQLite
Imports System.Collections.Generic
''' <summary>
''' Reads and writes the SQLite store under the TeldalorData folder beside the program. Every query
''' and command opens its own connection through OpenConn and closes it before returning, so no
''' connection is shared between calls.
''' </summary>
Public Class GetDBData
    ''' <summary>
    ''' Full path of the database file. OpenConn creates this file and its folder the first time it
    ''' finds the file missing.
    ''' </summary>
    Dim DB_Path As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "TeldalorData", "Result.teldalor_sql")
    ''' <summary>
    ''' The names after Date_Format take the value of an earlier member, so Cholesterol equals CHOL,
    ''' UricAcid equals UA, and so on. A Select Case on an alias therefore lands in the same branch
    ''' as its original. Date_Format has the value 14 and is handled only by getSoftwareSupportUnit.
    ''' </summary>
    Public Enum MeasureType
        Glucose
        Ketone
        CHOL
        UA
        Lactate
        Hb
        HCT
        BP
        Thermo
        HeightUnit
        WeightUnit
        BP_Sys
        BP_Dia
        BP_HR

        Date_Format
        Cholesterol = CHOL
        UricAcid = UA
        HbA1c = Hb
        BloodPressure = BP
        Temperature = Thermo
    End Enum


    ''' <summary>
    ''' Runs a SELECT and returns the first result table. OpenConn is called before the Try, so a
    ''' failure to open the connection reaches the caller with nothing to close. A failure during
    ''' Fill also reaches the caller, after the Finally block.
    ''' </summary>
    Private Function Query2DB(ByVal sCMD As String, ByVal ParamArray params() As SQLiteParameter) As DataTable
        Dim dt As New DataTable
        Dim conn As SQLiteConnection = OpenConn(DB_Path)
        Try
            Dim da As New SQLiteDataAdapter(sCMD, conn)
            If params IsNot Nothing AndAlso params.Length > 0 Then
                da.SelectCommand.Parameters.AddRange(params)
            End If
            Dim ds As New DataSet

            da.Fill(ds)
            ' Only the first result set is kept; any later SELECTs in sCMD are dropped.
            dt = ds.Tables(0)
        Finally
            ' The connection is closed on a failed query too, and the failure goes on to the
            ' caller.
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs one statement inside a transaction. It returns True only when at least one row was
    ''' affected. An exception is swallowed after rollback and reported as False, as is an UPDATE or
    ''' DELETE that matched nothing. Because of this, False does not tell a caller whether the
    ''' statement failed or simply found no rows.
    ''' </summary>
    Private Function Execute2DB(ByVal sCMD As String, ByVal ParamArray params() As SQLiteParameter) As Boolean
        Dim result As Integer = -1

        Dim conn As SQLiteConnection = OpenConn(DB_Path)
        Dim cmd As New SQLiteCommand(sCMD, conn)
        If params IsNot Nothing AndAlso params.Length > 0 Then
            cmd.Parameters.AddRange(params)
        End If
        ' The parameters are already attached before the transaction begins. The command is bound
        ' to the transaction inside the Try, so its ExecuteNonQuery is covered by the rollback.
        Dim trans As SQLiteTransaction = conn.BeginTransaction
        Try
            cmd.Transaction = trans
            result = cmd.ExecuteNonQuery
            trans.Commit()
        Catch ex As Exception
            trans.Rollback()
            result = -1
        End Try
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        ' A statement that changes no rows reports 0 here and ends up as False.
        If result >= 1 Then
            Return True
        Else
            Return False
        End If
        
    End Function

    ''' <summary>
    ''' The DB_Path parameter shadows the field of the same name. The file's existence is tested
    ''' before Open because opening a missing SQLite file creates it empty; testing after Open would
    ''' always find the file and skip the schema step.
    ''' </summary>
    Private Function OpenConn(ByVal DB_Path As String) As SQLite.SQLiteConnection
        Dim sDataSource As String = String.Format("Data Source=" & DB_Path & ";")
        Dim cn As New SQLiteConnection

        cn.SetPassword("YOUR_DB_PASSWORD")

        cn.ConnectionString = sDataSource
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
        Dim bNewDB As Boolean = Not System.IO.File.Exists(DB_Path)
        ' The TeldalorData folder must exist before Open, or the file cannot be created.
        If bNewDB Then System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(DB_Path))
        cn.Open()
        If bNewDB Then
            ' A new database file is made from the schema and seed shipped beside the program.
            Dim sSchema As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "TeldalorData", "Schema.sql")
            ' The whole Schema.sql text is run as one command, so it may hold several statements.
            ' This runs only on the call that created the file.
            Dim cmd As New SQLiteCommand(System.IO.File.ReadAllText(sSchema), cn)
            cmd.ExecuteNonQuery()
        End If

        Return cn
    End Function
    ''' <summary>
    ''' Returns the number of UserProfile rows. If the count cannot be parsed, TryParse sets
    ''' userCount to 0, not -1.
    ''' </summary>
    Friend Function getUserCount() As Integer
        Dim dt As DataTable
        Dim str As String
        str = "Select Count(*) From UserProfile "
        dt = Query2DB(str)
        Dim userCount As Integer = -1
        Integer.TryParse(dt.Rows(0).Item(0).ToString, userCount)
        Return userCount
    End Function
    Friend Function getSoftwareSettingALL() As DataTable
        Dim str As String = "select * from SoftwareSetting "
        Dim dt As DataTable
        dt = Query2DB(str)
        Return dt
    End Function

    Friend Function getLanguageNameALL() As DataTable
        ' Only rows whose Visible column equals the text '1' are returned, in OrderNo order.
        Dim str As String = "select * from LanguageName where Visible = '1'order by OrderNo "
        Dim dt As DataTable
        dt = Query2DB(str)
        Return dt
    End Function

    Friend Function getUserProfileALL() As DataTable
        Dim str As String = "select * from UserProfile order by UserName "
        Dim dt As DataTable
        dt = Query2DB(str)
        Return dt
    End Function

    ''' <summary>
    ''' Maps a measure type to its unit column name, used by both the SoftwareSetting and
    ''' UserProfile tables. BP, BP_Sys and BP_Dia share BPUnit. BP_HR and Date_Format fall to Case
    ''' Else, and callers treat the empty result as having no unit column.
    ''' </summary>
    Public Function getUnitDBName(ByVal iType As MeasureType) As String
        Dim sDBName As String = String.Empty
        Select Case iType
            Case MeasureType.Glucose
                sDBName = "GlucoseUnit"
            Case MeasureType.Ketone
                sDBName = "KetoneUnit"
            Case MeasureType.CHOL
                sDBName = "CHOLUnit"
            Case MeasureType.UA
                sDBName = "UAUnit"
            Case MeasureType.Lactate
                sDBName = "LactateUnit"
            Case MeasureType.Hb
                sDBName = "HbUnit"
            Case MeasureType.HCT
                sDBName = "HCTUnit"
            Case MeasureType.BP, MeasureType.BP_Sys, MeasureType.BP_Dia
                sDBName = "BPUnit"
            Case MeasureType.Thermo
                sDBName = "IRTUnit"
            Case MeasureType.HeightUnit
                sDBName = "HeightUnit"
            Case MeasureType.WeightUnit
                sDBName = "WeightUnit"
            Case Else
                sDBName = String.Empty
        End Select
        Return sDBName
    End Function

    ''' <summary>
    ''' Lists the selectable units for a type as rows of Display/Value. For Date_Format, the rows
    ''' come straight from the DateFormat table, with No as the Value. For any other type, the unit
    ''' column of the first SoftwareSetting row holds a bit mask, and each set bit becomes one row.
    ''' It returns Nothing for a type with no unit column.
    ''' </summary>
    Friend Function getSoftwareSupportUnit(ByVal iType As MeasureType) As DataTable
        Dim dt As New DataTable
        If iType = MeasureType.Date_Format Then
            dt.Columns.Add("Display", GetType(String))
            dt.Columns.Add("Value", GetType(String))

            Dim dtTemp As DataTable = Query2DB("Select * from DateFormat")
            For Each rowTemp As DataRow In dtTemp.Rows
                Dim row As DataRow = dt.NewRow
                row("Display") = rowTemp("Format").ToString
                row("Value") = rowTemp("No").ToString
                dt.Rows.Add(row)
            Next
        Else
            Dim sDBName As String = getUnitDBName(iType)
            If sDBName = String.Empty Then
                Return Nothing
            End If
            Dim str1 As String
            str1 = "Select " & sDBName & " from SoftwareSetting"
            Dim dtTemp As DataTable
            dtTemp = Query2DB(str1)

            Dim iLoop As Integer = 0
            ' The mask is turned into a binary string. For example, 5 becomes "101". The loop
            ' below reads that string from its rightmost character, so iLoop is the bit position.
            ' This throws if SoftwareSetting has no rows or if the stored value is not an integer.
            Dim sNum As String = Convert.ToString(Convert.ToInt32(dtTemp.Rows(0).Item(sDBName).ToString), 2)

            dt.Columns.Add("Display", GetType(String))
            dt.Columns.Add("Value", GetType(String))

            While sNum.Length > 0
                Dim sTemp As String = sNum.Substring(sNum.Length - 1, 1)
                If sTemp = "1" Then
                    ' The bit position is turned back into the bit's own value. For "101",
                    ' positions 0 and 2 give 1 and 4. This flag value is what
                    ' PublicFunction.getUnitString receives and what is stored as Value.
                    Dim iValue As Integer = Convert.ToInt32(System.Math.Pow(2, iLoop))
                    Dim sUnitString As String = PublicFunction.getUnitString(iValue)
                    ' A set bit with no unit text is skipped, so the table can have fewer rows
                    ' than the mask has bits set.
                    If sUnitString <> String.Empty Then
                        Dim row As DataRow = dt.NewRow
                        row("Display") = sUnitString
                        row("Value") = iValue
                        dt.Rows.Add(row)
                        Console.WriteLine(sUnitString & ":" & iValue)
                    End If

                End If
                ' Dropping the last character moves to the next higher bit. The loop ends when the
                ' string is empty.
                sNum = sNum.Substring(0, sNum.Length - 1)
                iLoop = iLoop + 1
            End While
        End If


        Return dt
    End Function

    Friend Function getMeterInfo() As DataTable
        Dim str As String = "Select * from MeterInfo where Visible='1' order by OrderNo"
        Dim dt As DataTable
        dt = Query2DB(str)
        Return dt

    End Function

    ''' <summary>
    ''' MeterID is passed as a bound parameter, so its text is never spliced into the SQL.
    ''' </summary>
    Friend Function getMeterInfoByMeterID(ByVal MeterID As String) As DataTable
        Dim tmpString As String = "Select * from MeterInfo where MeterID=@MeterID"
        Dim dt As DataTable
        dt = Query2DB(tmpString, New SQLiteParameter("@MeterID", MeterID))
        Return dt
    End Function

    ''' <summary>
    ''' Looks up a meter by its AutoNo key rather than its MeterID.
    ''' </summary>
    Friend Function getMeterInfoByMeterNo(auto_No As String) As DataTable
        Dim tmpString As String = "Select * from MeterInfo where AutoNo=@AutoNo"
        Dim dt As DataTable
        dt = Query2DB(tmpString, New SQLiteParameter("@AutoNo", auto_No))
        Return dt
    End Function

    ''' <summary>
    ''' Turns SQL-literal text into a parameter value. A value quoted in single quotes loses the
    ''' quotes, and each doubled quote becomes one, so 'O''Neil' gives O'Neil. The word NULL in any
    ''' case gives DBNull. Any other text is passed on trimmed, for the database to convert.
    ''' </summary>
    Private Function LiteralToValue(ByVal sLiteral As String) As Object
        Dim s As String = sLiteral.Trim
        If s.Length >= 2 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then
            Return s.Substring(1, s.Length - 2).Replace("''", "'")
        End If
        If String.Equals(s, "NULL", StringComparison.OrdinalIgnoreCase) Then
            Return DBNull.Value
        End If
        Return s
    End Function

    Friend Function EditUserProfile(ByVal DT As DataTable) As Boolean
        Dim flag As Boolean = False
        Dim UserNo As String = ""
        Dim str As String = "Update UserProfile set "
        Dim params As New List(Of SQLiteParameter)
        For i = 0 To DT.Rows.Count - 1
            Dim row As DataRow = DT.Rows(i)
            If row("Name").ToString = "UserNo" Then
                UserNo = row("Value").ToString
            Else
                str = str & row("Name").ToString & " = "
                ' Parameter names use the row index, so skipping the UserNo row leaves a gap in
                ' the numbering. That gap is harmless because names, not positions, bind the
                ' values.
                str = str & "@p" & i
                params.Add(New SQLiteParameter("@p" & i, LiteralToValue(row("Value").ToString)))
                If i <> DT.Rows.Count - 1 Then
                    str = str & ","
                End If
            End If

        Next
        ' A UserNo entry last leaves a comma after the last assignment.
        str = str.TrimEnd(","c) & " where UserNo = @UserNo"
        params.Add(New SQLiteParameter("@UserNo", LiteralToValue(UserNo)))

        flag = Execute2DB(str, params.ToArray)
        Return flag
    End Function

    ''' <summary>
    ''' Reads one user's range limit. PublicFunction.getUserProfileLoAndUp picks the column from the
    ''' type and from loORup. It returns Nothing when no column is known for that pair, and an empty
    ''' string when no user has that UserID.
    ''' </summary>
    Friend Function getUserProfile_Parameter_Range(ByVal sUserID As String, ByVal iType As Integer, ByVal loORup As Boolean) As String
        Dim result As String = String.Empty
        Dim sDBName As String = PublicFunction.getUserProfileLoAndUp(iType, loORup)

        If sDBName = String.Empty Then
            Return Nothing
        End If
        Dim str As String
        str = "Select " & sDBName & " from UserProfile where UserID = @UserID"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@UserID", sUserID))
        If dt.Rows.Count >= 1 Then
            result = dt.Rows(0).Item(sDBName).ToString

        End If
        Return result
    End Function

    Friend Function InsertUserProfile(ByVal DT As DataTable) As Boolean
        Dim flag As Boolean = False
        Dim str As String = "Insert into UserProfile "
        Dim sColumn As String = "("
        Dim sValue As String = "values("
        Dim params As New List(Of SQLiteParameter)
        For i = 0 To DT.Rows.Count - 1
            Dim row As DataRow = DT.Rows(i)
            sColumn = sColumn & row("Name").ToString
            sValue = sValue & "@p" & i
            params.Add(New SQLiteParameter("@p" & i, LiteralToValue(row("Value").ToString)))

            ' The closing parentheses are added only on the last row; every earlier row gets a
            ' comma instead.
            If i = DT.Rows.Count - 1 Then
                sColumn = sColumn & ")"
                sValue = sValue & ")"
            Else
                sColumn = sColumn & ","
                sValue = sValue & ","
            End If
        Next
        str = str & sColumn & sValue

        flag = Execute2DB(str, params.ToArray)
        Return flag
    End Function
    ''' <summary>
    ''' Returns the visible languages in OrderNo order. The display name is looked up in the main
    ''' form's resources under "LanguageName_" plus LangResName. AutoNo is kept as the key.
    ''' </summary>
    Friend Function getLanguageList() As DataTable
        Dim dtResult As New DataTable
        Dim str As String = "Select AutoNo, LangResName from LanguageName where Visible = '1'order by OrderNo"
        Dim dt As DataTable
        dt = Query2DB(str)

        dtResult.Columns.Add("LangName", GetType(String))
        dtResult.Columns.Add("AutoNo", GetType(String))

        For Each row As DataRow In dt.Rows
            Dim rowResult As DataRow = dtResult.NewRow
            rowResult("AutoNo") = row("AutoNo").ToString
            rowResult("LangName") = MainForm.Default.rm.GetString("LanguageName_" & row("LangResName").ToString)
            dtResult.Rows.Add(rowResult)
        Next

        Return dtResult
    End Function

    ''' <summary>
    ''' Returns LangResName for the first matching AutoNo, or an empty string when none matches.
    ''' </summary>
    Friend Function getLangResName(ByVal sLangCode As String) As String
        Dim sResult As String = String.Empty
        Dim str As String = "select LangResName from LanguageName where AutoNo = @AutoNo"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@AutoNo", sLangCode))
        If dt.Rows.Count > 0 Then
            For Each row As DataRow In dt.Rows
                sResult = row("LangResName").ToString
                Exit For
            Next
        End If
        Return sResult
    End Function


    ''' <summary>
    ''' Decodes the unit bit mask of one type from the first row UserProfile returns, with no user
    ''' filter applied. Unlike getSoftwareSupportUnit, each set bit is passed by its position, with
    ''' the column name, to PublicFunction.DB2LocalResource. The Value stored is that result's
    ''' measureType as an integer. It returns Nothing when the type has no unit column.
    ''' </summary>
    Friend Function getUserProfileUnit(ByVal Type As Integer) As DataTable
        Dim iType As MeasureType = Type
        Dim dtResult As New DataTable
        Dim sDBName As String = getUnitDBName(iType)

        If sDBName = String.Empty Then
            Return Nothing
        End If
        Dim str As String
        str = "Select " & sDBName & " from UserProfile"
        Dim dt As DataTable
        dt = Query2DB(str)

        Dim iLoop As Integer = 0
        ' This throws when UserProfile is empty, because row 0 is read without a count check.
        Dim sNum As String = Convert.ToString(Convert.ToInt32(dt.Rows(0).Item(sDBName).ToString), 2)

        dtResult.Columns.Add("Display", GetType(String))
        dtResult.Columns.Add("Value", GetType(String))

        While sNum.Length > 0
            Dim sTemp As String = sNum.Substring(sNum.Length - 1, 1)
            If sTemp = "1" Then
                Dim row1 As DataRow = dtResult.NewRow
                Dim tmp As Meter_Measure
                tmp = PublicFunction.DB2LocalResource(sDBName, iLoop)
                row1("Display") = tmp.Name
                row1("Value") = CInt(tmp.measureType)
                dtResult.Rows.Add(row1)

            End If
            sNum = sNum.Substring(0, sNum.Length - 1)
            iLoop = iLoop + 1
        End While


        Return dtResult
    End Function

    ''' <summary>
    ''' Returns one user's stored unit value for a type as text. It returns Nothing when the type
    ''' has no unit column, and an empty string when no user matches the UserID.
    ''' </summary>
    Friend Function getUserSetting_Unit(ByVal sUserID As String, ByVal type As Integer) As String
        Dim iType As MeasureType = type
        Dim sResult As String = String.Empty
        Dim sDBName As String = getUnitDBName(iType)
        If sDBName = String.Empty Then
            Return Nothing
        End If
        Dim str As String
        str = "Select " & sDBName & " from UserProfile where UserID = @UserID"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@UserID", sUserID))
        If dt.Rows.Count >= 1 Then
            sResult = dt.Rows(0).Item(sDBName).ToString
        End If
        Return sResult
    End Function

    ''' <summary>
    ''' Returns InitialLang from the first SoftwareSetting row. The table must have at least one
    ''' row.
    ''' </summary>
    Friend Function getSoftwareSettingDefaultLang() As String
        Dim str As String
        str = "Select InitialLang from SoftwareSetting"
        Dim dt As DataTable = Query2DB(str)
        Dim sResult As String = dt.Rows(0).Item(0).ToString
        Return sResult
    End Function

    ''' <summary>
    ''' Returns the default unit for a type from the first SoftwareSetting row. It returns Nothing
    ''' for types that getDefault_UnitDBName does not map.
    ''' </summary>
    Friend Function getSoftwareSettingDefaultUnit(ByVal iType As Integer) As String
        Dim sDBName As String = getDefault_UnitDBName(iType)

        If sDBName = String.Empty Then
            Return Nothing
        End If

        Dim str As String
        str = "Select " & sDBName & " from SoftwareSetting"
        Dim dt As DataTable
        dt = Query2DB(str)
        Return dt.Rows(0).Item(sDBName).ToString
    End Function

    ''' <summary>
    ''' Takes a plain Integer and compares it with the enum values, so callers pass the MeasureType
    ''' number. BP_Sys, BP_Dia and BP_HR are not mapped here, unlike getUnitDBName, which sends
    ''' BP_Sys and BP_Dia to BPUnit.
    ''' </summary>
    Private Function getDefault_UnitDBName(ByVal iType As Integer) As String
        Dim sDBName As String = String.Empty
        Select Case iType
            Case MeasureType.Glucose
                sDBName = "Default_GlucoseUnit"
            Case MeasureType.Ketone
                sDBName = "Default_KetoneUnit"
            Case MeasureType.CHOL
                sDBName = "Default_CHOLUnit"
            Case MeasureType.UA
                sDBName = "Default_UAUnit"
            Case MeasureType.Lactate
                sDBName = "Default_LactateUnit"
            Case MeasureType.Hb
                sDBName = "Default_HbUnit"
            Case MeasureType.HCT
                sDBName = "Default_HCTUnit"
            Case MeasureType.BP
                sDBName = "Default_BPUnit"
            Case MeasureType.Thermo
                sDBName = "Default_IRTUnit"
            Case MeasureType.HeightUnit
                sDBName = "Default_HeightUnit"
            Case MeasureType.WeightUnit
                sDBName = "Default_WeightUnit"
            Case Else
                sDBName = String.Empty
        End Select
        Return sDBName
    End Function

    ''' <summary>
    ''' Returns the name of the first meter with this MeterID, or an empty string when none matches.
    ''' </summary>
    Friend Function getMeterInfoFindMeterName(ByVal sMeterID As String) As String
        Dim sResult As String = String.Empty
        Dim str As String
        str = "Select MeterName from MeterInfo where MeterID=@MeterID"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@MeterID", sMeterID))
        For Each row As DataRow In dt.Rows
            sResult = row("MeterName").ToString
            Exit For
        Next

        Return sResult
    End Function

    ''' <summary>
    ''' Maps a display order number to a MeterID. If several meters share the OrderNo, the first row
    ''' returned wins.
    ''' </summary>
    Friend Function getMeterInfo_OrderNo2MeterID(ByVal sOrderNo As String) As String
        Dim sResult As String = String.Empty
        Dim str As String
        str = "Select MeterID from MeterInfo where OrderNo=@OrderNo"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@OrderNo", sOrderNo))
        For Each row As DataRow In dt.Rows
            sResult = row("MeterID").ToString
            Exit For
        Next

        Return sResult
    End Function

    ''' <summary>
    ''' Maps a MeterID to the meter's AutoNo key; an empty string means no such meter.
    ''' </summary>
    Friend Function getMeterInfo_MeterID2AutoNo(ByVal sMeterID As String) As String
        Dim sResult As String = String.Empty
        Dim str As String
        str = "Select AutoNo from MeterInfo where MeterID=@MeterID"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@MeterID", sMeterID))
        For Each row As DataRow In dt.Rows
            sResult = row("AutoNo").ToString
            Exit For
        Next

        Return sResult
    End Function

    ''' <summary>
    ''' Returns the UserNo tied to a visible meter, or 0 when there is none. A row whose UserNo does
    ''' not parse makes TryParse reset iResult to 0, and the loop goes on to the next row.
    ''' </summary>
    Friend Function getMeterUserNo(ByVal sMeterID As String) As Integer

        Dim iResult As Integer = 0
        Dim str As String
        str = "Select UserNo from MeterInfo where Visible = '1' and MeterID = @MeterID"

        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@MeterID", sMeterID))
        For Each row As DataRow In dt.Rows
            If Integer.TryParse(row("UserNo").ToString, iResult) Then
                Exit For
            End If
        Next

        Return iResult
    End Function

    ''' <summary>
    ''' Deletes all results of one user. When the user has no results it returns False, even though
    ''' nothing failed.
    ''' </summary>
    Friend Function delMResultbyUserNo(ByVal UserNo As String) As Boolean
        Dim flag As Boolean = False
        Dim str As String = "Delete from MResult where UserNo = @UserNo"
        flag = Execute2DB(str, New SQLiteParameter("@UserNo", UserNo))
        Return flag
    End Function

    ''' <summary>
    ''' Deletes only the profile row. Results in MResult are removed separately, by
    ''' delMResultbyUserNo.
    ''' </summary>
    Friend Function delUserProfile(ByVal UserNo As String) As Boolean
        Dim flag As Boolean = False
        Dim str As String = "Delete from UserProfile where UserNo = @UserNo"
        flag = Execute2DB(str, New SQLiteParameter("@UserNo", UserNo))
        Return flag
    End Function

    ''' <summary>
    ''' Decodes three bit-mask columns of one meter, MPShow, BPShow and IRTShow, into one
    ''' Display/Value table. Each column is decoded like getUserProfileUnit, passing the column name
    ''' and bit position to PublicFunction.DB2LocalResource. This throws when no meter has the
    ''' MeterID, because row 0 is read unchecked.
    ''' </summary>
    Friend Function getMeterInfo_UnitShow(ByVal sMeterID As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim sType As String = String.Empty
        For iColumn = 0 To 2
            Select Case iColumn
                Case 0
                    sType = "MPShow"
                Case 1
                    sType = "BPShow"
                Case 2
                    sType = "IRTShow"
            End Select
            Dim dtTmp As New DataTable
            Dim str As String
            str = "Select " & sType & " from MeterInfo where MeterID = @MeterID"

            Dim dt2 As DataTable
            dt2 = Query2DB(str, New SQLiteParameter("@MeterID", sMeterID))

            Dim iLoop As Integer = 0
            Dim sNum As String = Convert.ToString(Convert.ToInt32(dt2.Rows(0).Item(sType).ToString), 2)

            dtTmp.Columns.Add("Display", GetType(String))
            dtTmp.Columns.Add("Value", GetType(String))
            While sNum.Length > 0
                Dim sTemp As String = sNum.Substring(sNum.Length - 1, 1)
                If sTemp = "1" Then
                    Dim row1 As DataRow = dtTmp.NewRow
                    Dim tmp As Meter_Measure
                    tmp = PublicFunction.DB2LocalResource(sType, iLoop)
                    row1("Display") = tmp.Name
                    row1("Value") = CInt(tmp.measureType)
                    dtTmp.Rows.Add(row1)

                End If

                sNum = sNum.Substring(0, sNum.Length - 1)
                iLoop = iLoop + 1
            End While

            ' The first column's table becomes the result, and the later ones are merged into it.
            ' The tables share the same schema and no key, so Merge appends their rows. For
            ' example, MPShow 3 and BPShow 1 give three rows.
            If iColumn = 0 Then
                dt = dtTmp
            Else
                dt.Merge(dtTmp)
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' A display name paired with its measure type, as returned by PublicFunction.DB2LocalResource.
    ''' </summary>
    Friend Structure Meter_Measure
        Friend Name As String
        Friend measureType As MeasureType
    End Structure

    ''' <summary>
    ''' Counts MResult rows that match this reading on eleven fields. UserNo comes from the
    ''' argument, not from the row, while Note, PAPSlot and MeterNo are not compared. Each value is
    ''' bound as text, so a column that is NULL in the table never matches, because "=" with NULL is
    ''' not true.
    ''' </summary>
    Friend Function ifDataExist(ByVal item As DataRow, ByVal UserNo As String, ByVal MeterNo As String) As Boolean
        Dim iResult As Integer = -1
        Dim str As String = "SELECT Count(*) FROM  MResult where  " & _
                                "UserNo = @UserNo and " & _
                                "MDate = @MDate and " & _
                                "MTime = @MTime and " & _
                                "PParasType = @PParasType and " & _
                                "PParasSubType = @PParasSubType and " & _
                                "PValue1 = @PValue1 and " & _
                                "PValue2 = @PValue2 and " & _
                                "PValue3 = @PValue3 and " & _
                                "PMeterSlotType = @PMeterSlotType and " & _
                                "SMPType = @SMPType and " & _
                                "SValue1 = @SValue1"
        Dim dt As DataTable
        dt = Query2DB(str, New SQLiteParameter("@UserNo", UserNo), _
                             New SQLiteParameter("@MDate", item("MDate").ToString), _
                             New SQLiteParameter("@MTime", item("MTime").ToString), _
                             New SQLiteParameter("@PParasType", item("PParasType").ToString), _
                             New SQLiteParameter("@PParasSubType", item("PParasSubType").ToString), _
                             New SQLiteParameter("@PValue1", item("PValue1").ToString), _
                             New SQLiteParameter("@PValue2", item("PValue2").ToString), _
                             New SQLiteParameter("@PValue3", item("PValue3").ToString), _
                             New SQLiteParameter("@PMeterSlotType", item("PMeterSlotType").ToString), _
                             New SQLiteParameter("@SMPType", item("SMPType").ToString), _
                             New SQLiteParameter("@SValue1", item("SValue1").ToString))
        For Each row As DataRow In dt.Rows
            If Integer.TryParse(row(0).ToString, iResult) Then
                Exit For
            End If
        Next
        ' Any count above zero means the reading is already stored. A count that cannot be read
        ' stays at 0 through TryParse and gives False.
        If iResult > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Inserts one reading taken from the row's named columns, including its own UserNo. The
    ''' statement runs without a transaction, and an exception is reported as False.
    ''' </summary>
    Friend Function Insert2DB(ByVal item As DataRow) As Boolean

        Dim iResult As Integer = -1
        ' The @ValueN placeholders are positional against the column list. @Value10 must stay
        ' aligned with PAPSlot, and so on, when a column is added or moved.
        Dim str As String = "Insert into MResult (UserNo, MDate, MTime, PParasType, PParasSubType," & _
                            " PValue1, PValue2, PValue3, PMeterSlotType, PAPSlot, " & _
                            "SMPType, SValue1, Note, MeterNo, SaveDTime , PMeasuredStatus, " & _
                            "SMeasuredStatus) values( @Value1, @Value2, @Value3, @Value4, @Value5, " & _
                            "        @Value6, @Value7, @Value8, @Value9, @Value10, " & _
                            "        @Value11, @Value12, @Value13, @Value14, @Value15, " & _
                            "        @Value16, @Value17 )"

        Dim conn As SQLiteConnection = OpenConn(DB_Path)
        Dim cmd As New SQLiteCommand(str, conn)
        ' Every value is bound as its ToString text, so DBNull is stored as an empty string rather
        ' than NULL.
        cmd.Parameters.AddWithValue("@Value1", item("UserNo").ToString)
        cmd.Parameters.AddWithValue("@Value2", item("MDate").ToString)
        cmd.Parameters.AddWithValue("@Value3", item("MTime").ToString)
        cmd.Parameters.AddWithValue("@Value4", item("PParasType").ToString)
        cmd.Parameters.AddWithValue("@Value5", item("PParasSubType").ToString)
        cmd.Parameters.AddWithValue("@Value6", item("PValue1").ToString)
        cmd.Parameters.AddWithValue("@Value7", item("PValue2").ToString)
        cmd.Parameters.AddWithValue("@Value8", item("PValue3").ToString)
        cmd.Parameters.AddWithValue("@Value9", item("PMeterSlotType").ToString)
        cmd.Parameters.AddWithValue("@Value10", item("PAPSlot").ToString)
        cmd.Parameters.AddWithValue("@Value11", item("SMPType").ToString)
        cmd.Parameters.AddWithValue("@Value12", item("SValue1").ToString)
        cmd.Parameters.AddWithValue("@Value13", item("Note").ToString)
        cmd.Parameters.AddWithValue("@Value14", item("MeterNo").ToString)
        cmd.Parameters.AddWithValue("@Value15", item("SaveDTime").ToString)
        cmd.Parameters.AddWithValue("@Value16", item("PMeasuredStatus").ToString)
        cmd.Parameters.AddWithValue("@Value17", item("SMeasuredStatus").ToString)

        Try
            iResult = cmd.ExecuteNonQuery
        Catch ex As Exception
            iResult = -1
        End Try
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        If iResult >= 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' scmd is appended as is after "Select * from MResult ", so it must be a complete clause such
    ''' as a WHERE and ORDER BY, or empty for all rows.
    ''' </summary>
    Friend Function findData_MResult(ByVal scmd As String) As DataTable
        Dim dt As DataTable
        Dim str1 As String
        str1 = "Select * from MResult " & scmd
        dt = Query2DB(str1)
        Return dt
    End Function

    ''' <summary>
    ''' Changes only the Note of one reading. It returns False when no row has that AutoNo.
    ''' </summary>
    Friend Function UpdateMResult(ByVal AutoNo As String, ByVal Note As String) As Boolean
        Dim flag As Boolean = False
        Dim str As String = "Update MResult set Note = @Note where AutoNo = @AutoNo"
        flag = Execute2DB(str, New SQLiteParameter("@Note", Note), New SQLiteParameter("@AutoNo", AutoNo))
        Return flag
    End Function

    ''' <summary>
    ''' Returns the first profile with this UserNo, or Nothing. The row still belongs to its
    ''' DataTable, so its columns stay readable after the call.
    ''' </summary>
    Friend Function getUserProfile(ByVal UserNo As String) As DataRow
        Dim tmpString As String = "select * from UserProfile where UserNo = @UserNo"
        Dim dt As DataTable
        dt = Query2DB(tmpString, New SQLiteParameter("@UserNo", UserNo))
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0)
        Else
            Return Nothing
        End If
        
    End Function

End Class
