''' <summary>The SQL Server stand-in, through 010 DbBase as the DA classes call it.</summary>
<Collection("Database")>
Public Class SqlServerStandInTests
    ''' <summary>
    ''' Shared fixture from the "Database" collection; it supplies the port, the data folder and the
    ''' default database name that each test here connects with.
    ''' </summary>
    Private ReadOnly m_fixture As DatabaseFixture

    Public Sub New(ByVal fixture As DatabaseFixture)
        m_fixture = fixture
    End Sub

    Private Function Open(ByVal dataBaseName As String, Optional ByVal password As String = DatabaseFixture.Password) As Smart.Common.DbManipulate.DbBase
        Dim db As New Smart.Common.DbManipulate.DbBase(Smart.Common.DbManipulate.DataBaseTypes.SqlServer)
        db.Connect(db.MakeConnectionString(dataBaseName, "127.0.0.1," & m_fixture.Port, DatabaseFixture.UserID, password))
        Return db
    End Function

    Private Shared Function Params(ByVal ParamArray pairs As Object()) As Smart.Common.DbManipulate.DbParameterCollection
        Dim c As New Smart.Common.DbManipulate.DbParameterCollection()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            c.Add(CStr(pairs(i)), pairs(i + 1))
        Next
        Return c
    End Function

    <Fact>
    Public Sub CreateTable_RunsTheSchema_AndASecondRunIsSkipped()
        ' create.sql is read from the test output folder, so it has to sit next to the test
        ' assembly.
        Dim sqlPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "create.sql")
        Dim db As Smart.Common.DbManipulate.DbBase = Nothing
        ' db is Nothing until the DataBaseDA constructor runs, and the Connect call below needs an
        ' instance there.
        Dim da As New TellaNex.DataAccess.DataBaseDA(db, "SqlServer", "127.0.0.1," & m_fixture.Port, "CreateTwice", DatabaseFixture.UserID, DatabaseFixture.Password)
        db.Connect(db.MakeConnectionString("CreateTwice", "127.0.0.1," & m_fixture.Port, DatabaseFixture.UserID, DatabaseFixture.Password))
        Dim logPath As String = Path.Combine(m_fixture.DataFolder, "create-twice.log")
        da.CreateTable(db, sqlPath, logPath)
        ' The first run must leave exactly 35 tables. The second run is expected to skip the
        ' schema and write an already-created note to the log, which is read back as Shift-JIS.
        Assert.Equal(35, da.SelectTableList(db).Rows.Count)
        da.CreateTable(db, sqlPath, logPath)
        Assert.Contains("既に作成済み", File.ReadAllText(logPath, System.Text.Encoding.GetEncoding("shift-jis")))
        db.Disconnect()
    End Sub

    <Fact>
    Public Sub RowsRoundTrip_WithDecimalTextNullAndALargePhoto()
        Dim db = Open(m_fixture.DataBaseName)
        ' Dim photo(20000) gives 20001 bytes, filled with i Mod 251 so the values cycle from 0 to
        ' 250. A truncated or reordered read-back would then fail the equality check.
        Dim photo(20000) As Byte
        For i As Integer = 0 To photo.Length - 1 : photo(i) = CByte(i Mod 251) : Next
        ' Telephone is sent as DBNull.Value to show that a null parameter is stored as NULL and
        ' read back as DBNull.
        db.Execute("INSERT INTO dtEmployee (EmployeeID, EmployeeNO, FamilyName, Prefecture, City, Photo, Telephone) VALUES (@ID, @NO, @Name, @Pref, @City, @Photo, @Tel)",
                   Params("@ID", 9001D, "@NO", "S9001", "@Name", "山田", "@Pref", "東京都", "@City", "千代田区", "@Photo", photo, "@Tel", DBNull.Value))
        Dim row As DataRow = db.GetDataSet("SELECT * FROM dtEmployee WHERE EmployeeID = @ID", Params("@ID", 9001D)).Tables(0).Rows(0)
        Assert.Equal(9001D, row("EmployeeID"))
        Assert.Equal("山田", row("FamilyName"))
        Assert.Equal(photo, DirectCast(row("Photo"), Byte()))
        Assert.True(IsDBNull(row("Telephone")))

        ' The range is given in lower case ("s9000" to "s9999") while the stored number is
        ' "S9001", so the expected count of 1 requires the comparison to ignore case.
        Assert.Equal(1, CInt(db.GetScalar("SELECT COUNT(EmployeeID) FROM dtEmployee WHERE EmployeeNO BETWEEN @From AND @To", Params("@From", "s9000", "@To", "s9999"))))
        ' Prefecture and City are concatenated, so "%京都千代%" matches only across the join of "東京都"
        ' and "千代田区".
        Dim found As DataTable = db.GetDataSet("SELECT EmployeeID FROM dtEmployee WHERE (dtEmployee.Prefecture + dtEmployee.City) LIKE @City", Params("@City", "%京都千代%")).Tables(0)
        Assert.Equal(1, found.Rows.Count)

        Assert.Equal(1, db.Execute("UPDATE dtEmployee SET FamilyName = @Name WHERE EmployeeID = @ID", Params("@Name", "田中", "@ID", 9001D)))
        ' This overload names its result table, so the result is fetched as Tables("dtEmployee")
        ' rather than by index.
        Dim last As DataTable = db.GetDataSet("SELECT TOP 1 EmployeeID, FamilyName FROM dtEmployee ORDER BY EmployeeID DESC", 0, 0, "dtEmployee").Tables("dtEmployee")
        Assert.Equal("田中", last.Rows(0)("FamilyName"))
        Assert.Equal(1, db.Execute("DELETE FROM dtEmployee WHERE EmployeeID = @ID", Params("@ID", 9001D)))
        db.Disconnect()
    End Sub

    <Fact>
    Public Sub TableSchema_GivesTypesLengthsAndNullability()
        Dim db = Open(m_fixture.DataBaseName)
        ' The schema table must carry each column's type, maximum length and nullability while
        ' holding no rows.
        Dim schema As DataTable = db.GetTableSchema("dtEmployee")
        Assert.Equal(GetType(Decimal), schema.Columns("EmployeeID").DataType)
        Assert.False(schema.Columns("EmployeeID").AllowDBNull)
        Assert.Equal(GetType(String), schema.Columns("EmployeeNO").DataType)
        Assert.Equal(20, schema.Columns("EmployeeNO").MaxLength)
        Assert.True(schema.Columns("EmployeeNO").AllowDBNull)
        Assert.Equal(GetType(Byte()), schema.Columns("Photo").DataType)
        Assert.Equal(0, schema.Rows.Count)
        db.Disconnect()
    End Sub

    <Fact>
    Public Sub Transactions_RollbackLeavesNothing_CommitStays()
        Dim db = Open(m_fixture.DataBaseName)
        ' Two transactions run in sequence on one connection. The first is rolled back, so post
        ' 901 must not exist; the second is committed, so 902 must exist and is deleted afterwards
        ' to leave mtPost unchanged.
        db.BeginTransaction()
        db.Execute("INSERT INTO mtPost (PostID, PostName) VALUES (@ID, @Name)", Params("@ID", 901D, "@Name", "取消"))
        db.RoolbackTransaction()
        db.BeginTransaction()
        db.Execute("INSERT INTO mtPost (PostID, PostName) VALUES (@ID, @Name)", Params("@ID", 902D, "@Name", "確定"))
        db.CommitTransaction()
        Assert.Equal(0, CInt(db.GetScalar("SELECT COUNT(PostID) FROM mtPost WHERE PostID = @ID", Params("@ID", 901D))))
        Assert.Equal(1, CInt(db.GetScalar("SELECT COUNT(PostID) FROM mtPost WHERE PostID = @ID", Params("@ID", 902D))))
        db.Execute("DELETE FROM mtPost WHERE PostID = @ID", Params("@ID", 902D))
        db.Disconnect()
    End Sub

    <Fact>
    Public Sub WrongPassword_IsRefused()
        ' The refused login must surface from Open as a SqlException, and ex.Number pins the error
        ' number the server reports for it.
        Dim ex = Assert.ThrowsAny(Of Data.SqlClient.SqlException)(Function() Open(m_fixture.DataBaseName, "wrong"))
        Assert.Equal(18456, ex.Number)
    End Sub

End Class
