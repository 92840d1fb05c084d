' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' One SQLite connection per TDS connection. Runs a translated batch and types every result
' column as SQL Server would: from the declared type of the table column it comes from, else
' from a catalog of column names (the name -> type map is the same in every table), else from
' the values.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Enum ColumnKind
    [Decimal]
    NVarChar
    Binary
    Int
    Float
End Enum

''' <summary>A SQL Server column type. Length is in characters for NVarChar, -1 for max.</summary>
Public Class ColumnType
    Public Property Kind As ColumnKind
    Public Property Precision As Byte = 18
    Public Property Scale As Byte
    Public Property Length As Integer

    Private Shared ReadOnly DeclPattern As New Regex("^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?")

    ''' <summary>Reads a declared type such as "decimal(10, 0)", "nvarchar(40)" or "image".</summary>
    Public Shared Function Parse(declared As String) As ColumnType
        If String.IsNullOrEmpty(declared) Then Return Nothing
        Dim m As Match = DeclPattern.Match(declared)
        If Not m.Success Then Return Nothing
        Dim size As String = m.Groups(2).Value
        Select Case m.Groups(1).Value.ToLowerInvariant()
            Case "decimal", "numeric"
                Return New ColumnType With {.Kind = ColumnKind.Decimal,
                    .Precision = If(size = "", CByte(18), Byte.Parse(size)),
                    .Scale = If(m.Groups(3).Value = "", CByte(0), Byte.Parse(m.Groups(3).Value))}
            ' varchar, char and text are reported as Unicode nvarchar, and char or nchar values
            ' come back unpadded, where SQL Server keeps non-Unicode types and pads fixed-length
            ' values with blanks.
            Case "nvarchar", "nchar", "varchar", "char", "text", "ntext"
                Dim chars As Integer = -1
                If size <> "" AndAlso Not size.Equals("max", StringComparison.OrdinalIgnoreCase) Then chars = Integer.Parse(size)
                Return New ColumnType With {.Kind = ColumnKind.NVarChar, .Length = chars}
            Case "image", "varbinary", "binary", "blob"
                Return New ColumnType With {.Kind = ColumnKind.Binary, .Length = -1}
            ' smallint and tinyint are reported as a 4-byte int, and real below as an 8-byte
            ' float, where SQL Server gives them 2, 1 and 4 bytes.
            Case "int", "integer", "smallint", "tinyint"
                Return New ColumnType With {.Kind = ColumnKind.Int, .Length = 4}
            Case "bigint"
                Return New ColumnType With {.Kind = ColumnKind.Int, .Length = 8}
            Case "float", "real", "double"
                Return New ColumnType With {.Kind = ColumnKind.Float, .Length = 8}
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function Copy() As ColumnType
        Return DirectCast(MemberwiseClone(), ColumnType)
    End Function
End Class

Public Class ResultColumn
    Public Property Name As String
    Public Property Type As ColumnType
    Public Property Nullable As Boolean = True
End Class

Public Class ResultSet
    Public Property Columns As New List(Of ResultColumn)
    Public Property Rows As New List(Of Object())
End Class

Public Class BatchResult
    Public Property ResultSets As New List(Of ResultSet)
    Public Property CommandCode As UShort
    Public Property RowsAffected As Integer = -1
End Class

''' <summary>A backend error with the SQL Server error number the client sees.</summary>
Public Class ServerErrorException
    Inherits Exception
    Public ReadOnly Property Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Public Class SqliteBackend
    Implements IDisposable

    Private Class CatalogColumn
        Public Name As String
        Public Type As ColumnType
        Public IsKey As Boolean
    End Class

    Private ReadOnly _connection As SqliteConnection
    Private _schemaVersion As Long = -1
    Private ReadOnly _byTable As New Dictionary(Of String, Dictionary(Of String, CatalogColumn))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _byName As New Dictionary(Of String, CatalogColumn)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly AlreadyExists As New Regex("table (\S+) already exists", RegexOptions.IgnoreCase)
    Private Shared ReadOnly PlainName As New Regex("^[A-Za-z_][A-Za-z0-9_]*$")
    Private Shared ReadOnly MaxOrMin As New Regex("^\s*(?:MAX|MIN)\s*\(\s*(?:\w+\.)?(\w+)\s*\)\s*$", RegexOptions.IgnoreCase)

    Public ReadOnly Property InTransaction As Boolean

    Public Sub New(path As String)
        Dim builder As New SqliteConnectionStringBuilder With {
            .DataSource = path, .Mode = SqliteOpenMode.ReadWriteCreate, .Pooling = False, .DefaultTimeout = 30}
        _connection = New SqliteConnection(builder.ToString())
        _connection.Open()
        ' SQL Server's collation compares text without regard to case; SQLite's default (BINARY) does not.
        _connection.CreateCollation("BINARY", Function(x As String, y As String) String.Compare(x, y, StringComparison.OrdinalIgnoreCase))
        Using command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = "PRAGMA journal_mode=WAL"
            command.ExecuteNonQuery()
        End Using
    End Sub

#Region "Transactions"

    Public Sub BeginTransaction()
        ' A nested BEGIN is ignored and the first Commit ends everything, where SQL Server counts
        ' nested transactions and commits only at the outermost.
        If Not InTransaction Then
            ExecuteRaw("BEGIN IMMEDIATE")
            _InTransaction = True
        End If
    End Sub

    Public Sub Commit()
        If InTransaction Then
            _InTransaction = False
            ExecuteRaw("COMMIT")
        End If
    End Sub

    Public Sub Rollback()
        If InTransaction Then
            _InTransaction = False
            ExecuteRaw("ROLLBACK")
        End If
    End Sub

    Private Sub ExecuteRaw(sql As String)
        Using command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = sql
            command.ExecuteNonQuery()
        End Using
    End Sub

#End Region

#Region "Execute"

    ''' <summary>Runs one batch (T-SQL text as the client sent it) with its parameters.</summary>
    Public Function Execute(sql As String, parameters As IList(Of KeyValuePair(Of String, Object))) As BatchResult
        Dim translated As TranslatedSql = SqlTranslator.Translate(sql)
        Dim result As New BatchResult With {.CommandCode = SqlTranslator.CommandCode(translated.Text)}
        If translated.Text = "" Then Return result

        Try
            Select Case translated.Special
                ' Any query reading sysobjects gets every user table in one NAME column; its own
                ' column list and WHERE clause are not applied, unlike in SQL Server.
                Case SpecialQuery.TableList
                    result.ResultSets.Add(TableList())
                    Return result
                Case SpecialQuery.ServerProperty
                    result.ResultSets.Add(ServerProperty())
                    Return result
            End Select

            RefreshCatalog()
            Using command As SqliteCommand = _connection.CreateCommand()
                command.CommandText = translated.Text
                If parameters IsNot Nothing Then
                    For Each p As KeyValuePair(Of String, Object) In parameters
                        command.Parameters.AddWithValue(p.Key, ToSqliteValue(p.Value))
                    Next
                End If
                Using reader As SqliteDataReader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then
                            result.ResultSets.Add(ReadResultSet(reader, translated.SchemaOnly))
                        End If
                    Loop While reader.NextResult()
                    result.RowsAffected = reader.RecordsAffected
                End Using
            End Using
            Return result
        Catch ex As SqliteException
            Dim exists As Match = AlreadyExists.Match(ex.Message)
            If exists.Success Then
                Throw New ServerErrorException(2714, String.Format("There is already an object named '{0}' in the database.", exists.Groups(1).Value.Trim("'"c, """"c)))
            End If
            ' Every other SQLite error reaches the client as number 50000, so failures SQL Server
            ' numbers apart, such as a duplicate key (2627), can't be told apart by number here.
            Throw New ServerErrorException(50000, ex.Message)
        Catch ex As InvalidOperationException
            ' Microsoft.Data.Sqlite's own checks, e.g. a parameter the statement names but the client did not send.
            Throw New ServerErrorException(50000, ex.Message)
        End Try
    End Function

    Private Shared Function ToSqliteValue(value As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
        If TypeOf value Is Decimal Then
            Dim d As Decimal = DirectCast(value, Decimal)
            If d = Decimal.Truncate(d) AndAlso d >= Long.MinValue AndAlso d <= Long.MaxValue Then Return CLng(d)
            ' A decimal with a fraction is stored as a double, so it keeps only double precision,
            ' where SQL Server stores decimals exactly.
            Return CDbl(d)
        End If
        Return value
    End Function

    Private Function ReadResultSet(reader As SqliteDataReader, schemaOnly As Boolean) As ResultSet
        Dim schema As DataTable = reader.GetSchemaTable()
        Dim rs As New ResultSet
        Dim stored(reader.FieldCount - 1) As Boolean   ' nvarchar(n) of a table column
        If Not schemaOnly Then
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                For i As Integer = 0 To reader.FieldCount - 1
                    Dim v As Object = reader.GetValue(i)
                    values(i) = If(TypeOf v Is DBNull, Nothing, v)
                Next
                rs.Rows.Add(values)
            End While
        End If

        For i As Integer = 0 To reader.FieldCount - 1
            Dim column As New ResultColumn With {.Name = reader.GetName(i)}
            Dim baseTable As String = TryCast(schema.Rows(i)("BaseTableName"), String)
            Dim baseColumn As String = TryCast(schema.Rows(i)("BaseColumnName"), String)
            Dim origin As CatalogColumn = Nothing
            Dim named As CatalogColumn = Nothing
            Dim tableColumns As Dictionary(Of String, CatalogColumn) = Nothing
            If baseTable IsNot Nothing AndAlso baseColumn IsNot Nothing AndAlso _byTable.TryGetValue(baseTable, tableColumns) Then
                tableColumns.TryGetValue(baseColumn, origin)
            End If
            _byName.TryGetValue(column.Name, named)
            Dim aggregate As Match = MaxOrMin.Match(column.Name)
            Dim aggregated As CatalogColumn = Nothing
            If aggregate.Success Then _byName.TryGetValue(aggregate.Groups(1).Value, aggregated)

            If origin IsNot Nothing AndAlso origin.Type IsNot Nothing Then
                column.Type = origin.Type.Copy()
                ' Only primary-key columns are reported as not nullable; a NOT NULL constraint
                ' alone does not show, unlike in SQL Server.
                column.Nullable = Not origin.IsKey
                ' SQLite does not enforce declared lengths, so text longer than nvarchar(n) is
                ' stored whole, where SQL Server would reject it as truncated.
                stored(i) = column.Type.Kind = ColumnKind.NVarChar AndAlso column.Type.Length > 0
            ElseIf named IsNot Nothing AndAlso named.Type IsNot Nothing Then
                column.Type = named.Type.Copy()
            ElseIf aggregated IsNot Nothing AndAlso aggregated.Type IsNot Nothing Then
                ' MAX(EmployeeID) is decimal(10, 0) like the column; COUNT falls through to int.
                column.Type = aggregated.Type.Copy()
            Else
                column.Type = InferType(rs.Rows, i)
            End If

            ' Restore the canonical case; an expression with no alias has no name in SQL Server.
            If named IsNot Nothing Then
                column.Name = named.Name
            ElseIf Not PlainName.IsMatch(column.Name) Then
                column.Name = ""
            End If
            rs.Columns.Add(column)
        Next

        For Each row As Object() In rs.Rows
            For i As Integer = 0 To row.Length - 1
                row(i) = Coerce(row(i), rs.Columns(i).Type)
                ' SQL Server stores a value that is too long only by trailing blanks cut to the column's length, with no error.
                Dim s As String = TryCast(row(i), String)
                If stored(i) AndAlso s IsNot Nothing AndAlso s.Length > rs.Columns(i).Type.Length AndAlso s.Substring(rs.Columns(i).Type.Length).Trim(" "c) = "" Then row(i) = s.Substring(0, rs.Columns(i).Type.Length)
            Next
        Next
        ' Concatenations can be longer than the column their alias names (Prefecture + City AS City).
        For i As Integer = 0 To rs.Columns.Count - 1
            Dim type As ColumnType = rs.Columns(i).Type
            If type.Kind = ColumnKind.NVarChar AndAlso type.Length > 0 Then
                For Each row As Object() In rs.Rows
                    Dim s As String = TryCast(row(i), String)
                    If s IsNot Nothing AndAlso s.Length > type.Length Then type.Length = If(s.Length > 4000, -1, s.Length)
                    If type.Length < 0 Then Exit For
                Next
            End If
        Next
        Return rs
    End Function

    ''' <summary>Types an expression column from its values: COUNT/MAX give int, text gives nvarchar.</summary>
    Private Shared Function InferType(rows As List(Of Object()), index As Integer) As ColumnType
        Dim kind As ColumnKind = ColumnKind.NVarChar
        Dim seen As Boolean = False
        Dim wide As Boolean = False
        For Each row As Object() In rows
            Dim v As Object = row(index)
            If v Is Nothing Then Continue For
            Dim k As ColumnKind
            If TypeOf v Is Long Then
                k = ColumnKind.Int
                Dim n As Long = DirectCast(v, Long)
                If n < Integer.MinValue OrElse n > Integer.MaxValue Then wide = True
            ElseIf TypeOf v Is Double Then
                k = ColumnKind.Float
            ElseIf TypeOf v Is Byte() Then
                k = ColumnKind.Binary
            Else
                k = ColumnKind.NVarChar
            End If
            If Not seen Then
                kind = k
                seen = True
            ElseIf kind <> k Then
                If (kind = ColumnKind.Int AndAlso k = ColumnKind.Float) OrElse (kind = ColumnKind.Float AndAlso k = ColumnKind.Int) Then
                    kind = ColumnKind.Float
                Else
                    kind = ColumnKind.NVarChar
                End If
            End If
        Next
        Select Case kind
            Case ColumnKind.Int : Return New ColumnType With {.Kind = ColumnKind.Int, .Length = If(wide, 8, 4)}
            Case ColumnKind.Float : Return New ColumnType With {.Kind = ColumnKind.Float, .Length = 8}
            Case ColumnKind.Binary : Return New ColumnType With {.Kind = ColumnKind.Binary, .Length = -1}
            ' With no rows, as under SET FMTONLY ON, or with only NULLs, an expression found in
            ' neither catalog is reported as nvarchar(1); SQL Server types it from the expression.
            Case Else : Return New ColumnType With {.Kind = ColumnKind.NVarChar, .Length = 1}
        End Select
    End Function

    ''' <summary>Converts a SQLite value to the CLR type that goes with the reported column type.</summary>
    Private Shared Function Coerce(value As Object, type As ColumnType) As Object
        If value Is Nothing Then Return Nothing
        Select Case type.Kind
            Case ColumnKind.Decimal
                Dim d As Decimal
                If TypeOf value Is Long Then
                    d = DirectCast(value, Long)
                ElseIf TypeOf value Is Double Then
                    d = CDec(DirectCast(value, Double))
                ElseIf TypeOf value Is String AndAlso Decimal.TryParse(DirectCast(value, String), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                Else
                    Return Nothing
                End If
                ' Math.Round rounds halves to even, so 2.5 stored into decimal(10, 0) reads back
                ' as 2, where SQL Server would have stored 3.
                Return Math.Round(d, type.Scale)
            Case ColumnKind.NVarChar
                If TypeOf value Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(value, Byte()))
                Return Convert.ToString(value, CultureInfo.InvariantCulture)
            Case ColumnKind.Binary
                If TypeOf value Is Byte() Then Return value
                Return Encoding.UTF8.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))
            Case ColumnKind.Int
                Dim n As Long
                If TypeOf value Is Long Then Return value
                If Long.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Integer, CultureInfo.InvariantCulture, n) Then Return n
                Return Nothing
            Case Else
                Dim f As Double
                If TypeOf value Is Double Then Return value
                If TypeOf value Is Long Then Return CDbl(DirectCast(value, Long))
                If Double.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, f) Then Return f
                Return Nothing
        End Select
    End Function

#End Region

#Region "Catalog"

    ''' <summary>Reads the declared types of all tables again whenever the schema has changed.</summary>
    Private Sub RefreshCatalog()
        Dim version As Long
        Using command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = "PRAGMA schema_version"
            version = Convert.ToInt64(command.ExecuteScalar())
        End Using
        If version = _schemaVersion Then Return
        _schemaVersion = version
        _byTable.Clear()
        _byName.Clear()

        For Each table As String In UserTables()
            Dim columns As New Dictionary(Of String, CatalogColumn)(StringComparer.OrdinalIgnoreCase)
            _byTable(table) = columns
            Using command As SqliteCommand = _connection.CreateCommand()
                command.CommandText = "SELECT name, type, pk FROM pragma_table_info($t)"
                command.Parameters.AddWithValue("$t", table)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim column As New CatalogColumn With {
                            .Name = reader.GetString(0), .Type = ColumnType.Parse(reader.GetString(1)), .IsKey = reader.GetInt64(2) > 0}
                        columns(column.Name) = column
                        Dim known As CatalogColumn = Nothing
                        If Not _byName.TryGetValue(column.Name, known) Then
                            _byName(column.Name) = column
                        ElseIf known.Type IsNot Nothing AndAlso column.Type IsNot Nothing AndAlso
                               known.Type.Kind = ColumnKind.NVarChar AndAlso column.Type.Kind = ColumnKind.NVarChar AndAlso
                               known.Type.Length >= 0 AndAlso (column.Type.Length < 0 OrElse column.Type.Length > known.Type.Length) Then
                            ' Timing is 6 characters in some tables and 8 in others: keep the longer.
                            _byName(column.Name) = New CatalogColumn With {.Name = known.Name, .Type = column.Type}
                        End If
                    End While
                End Using
            End Using
        Next
    End Sub

    Private Function UserTables() As List(Of String)
        Dim tables As New List(Of String)
        Using command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name COLLATE NOCASE"
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    tables.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return tables
    End Function

    ''' <summary>SELECT sysobjects.NAME FROM sysobjects WHERE sysobjects.TYPE ='U' ...: the user tables.</summary>
    Private Function TableList() As ResultSet
        Dim rs As New ResultSet
        rs.Columns.Add(New ResultColumn With {.Name = "NAME", .Nullable = False,
                       .Type = New ColumnType With {.Kind = ColumnKind.NVarChar, .Length = 128}})
        For Each table As String In UserTables()
            rs.Rows.Add(New Object() {table})
        Next
        Return rs
    End Function

    ''' <summary>SERVERPROPERTY('productversion'), ('productlevel'), ('edition'): one row of three unnamed columns.</summary>
    Private Function ServerProperty() As ResultSet
        Dim version As String
        Using command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = "SELECT sqlite_version()"
            version = Convert.ToString(command.ExecuteScalar(), CultureInfo.InvariantCulture)
        End Using
        Dim rs As New ResultSet
        For i As Integer = 1 To 3
            rs.Columns.Add(New ResultColumn With {.Name = "", .Type = New ColumnType With {.Kind = ColumnKind.NVarChar, .Length = 128}})
        Next
        ' Whatever properties are asked for, the same three values come back, the first being
        ' SQLite's version rather than a SQL Server version number.
        rs.Rows.Add(New Object() {version, "SQLite", "SQLite stand-in"})
        Return rs
    End Function

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Rollback()
        Catch ex As SqliteException
        End Try
        _connection.Dispose()
    End Sub

End Class
