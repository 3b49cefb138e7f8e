''' <summary>
''' Builds a fresh database and takes one user and one glucose reading through their whole life in
''' GetDBData and PublicFunction. The file is shown to be encrypted because its first 15 bytes are
''' not the plain SQLite header. NewReading sets every column to 0 before filling the named fields,
''' so no column stays DBNull when Insert2DB stores the row. ifDataExist matches on the reading's
''' value as well, so the same row with 124 is not found. The readings are deleted before the
''' profile, after which both the user count and an unfiltered findData_MResult are 0.
''' </summary>
Public Class DatabaseTests
    Private Function NewReading(ByVal sUserNo As String, ByVal sValue As String) As DataRow
        Dim dt As DataTable = PublicFunction.findData_MResult(" where 1 = 0")
        Dim dr As DataRow = dt.NewRow
        For Each col As DataColumn In dt.Columns
            dr(col) = 0
        Next
        dr("UserNo") = sUserNo : dr("MDate") = "2024/05/01" : dr("MTime") = "08:15"
        dr("PValue1") = sValue : dr("Note") = "" : dr("MeterNo") = 1 : dr("SaveDTime") = "2024/05/01 09:00:00"
        dr("SMeasuredStatus") = 3
        Return dr
    End Function

    <Fact>
    Public Sub NewDatabaseIsEncryptedAndKeepsReadingsAndUsers()
        TestSupport.FreshDatabase()
        Dim db As New GetDBData
        Assert.Equal(0, db.getUserCount())
        Assert.NotEqual("SQLite format 3", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(TestSupport.DB_File), 0, 15))
        Assert.Equal("English", db.getLangResName("1"))

        TestSupport.AddUser("db1", New String(,) {})
        Dim sUserNo As String = PublicFunction.getUserProfile_ALL().Rows(0)("UserNo").ToString
        Dim reading As DataRow = NewReading(sUserNo, "123")
        Assert.False(PublicFunction.ifDataExist(reading, sUserNo, "1"))
        Assert.True(db.Insert2DB(reading))
        Assert.True(PublicFunction.ifDataExist(reading, sUserNo, "1"))
        Assert.False(PublicFunction.ifDataExist(NewReading(sUserNo, "124"), sUserNo, "1"))
        Dim dt As DataTable = PublicFunction.findData_MResult(" where UserNo = " & sUserNo)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(123.0, CDbl(dt.Rows(0)("PValue1")))
        Assert.Equal("2024/05/01", dt.Rows(0)("MDate"))

        ' A profile edit may name the user last; a failed query is reported, not returned empty.
        Dim edit As New DataTable
        edit.Columns.Add("Name") : edit.Columns.Add("Value")
        edit.Rows.Add("UserName", "'Renamed'") : edit.Rows.Add("UserNo", sUserNo)
        Assert.True(db.EditUserProfile(edit))
        Assert.Equal("Renamed", PublicFunction.getUserProfile_ALL().Rows(0)("UserName"))
        Assert.Throws(Of Data.SQLite.SQLiteException)(Function() PublicFunction.findData_MResult(" where NoSuchColumn = 1"))

        Assert.True(db.delMResultbyUserNo(sUserNo))
        Assert.True(db.delUserProfile(sUserNo))
        Assert.Equal(0, db.getUserCount())
        Assert.Equal(0, PublicFunction.findData_MResult("").Rows.Count)
    End Sub
End Class
