' Provides one data-access class that drives either a SQL Server or an OLE DB database, choosing
' the provider objects from the database type fixed at construction. Each public call branches on
' that type into one of two private structures, which hold the connection, the transaction, one
' reused command and one reused data adapter. The expected order is New, optionally
' MakeConnectionString, Connect, optionally BeginTransaction, then queries and executes, then
' CommitTransaction or RoolbackTransaction, then Dispose. Every query first passes through
' SetCommandProperty, which reconfigures that single shared command, so each call replaces the
' previous call's command text and parameters. Update builds its SQL from the adapter's select
' command, which the Get methods set.
Option Explicit On

Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

''' <summary>
''' データベース処理を行う
''' </summary>
Public Class DbBase
    Implements IDisposable

#Region "Membership Data"

    ''' <summary>
    ''' Set once in the constructor and never changed; each method's Select Case reads it, and only
    ''' the matching structure below receives provider objects.
    ''' </summary>
    Private _dbTypes As DataBaseTypes
    ''' <summary>
    ''' Empty until Connect stores the string it hands to the provider connection.
    ''' </summary>
    Private _connectionString As String
    ''' <summary>
    ''' When True, GetDataSet and GetStoredProcedureData pass their first result table through
    ''' ConvertNullValue; the constructor sets it to False.
    ''' </summary>
    Private _isNullConvert As Boolean
    ''' <summary>
    ''' The structures are value types, but their fields are assigned directly through these class
    ''' fields, so changes persist. Dispose resets them by assigning fresh empty instances.
    ''' </summary>
    Private _sqlStructure As SqlStructure
    Private _oleStructure As OleDbStructure

#End Region

#Region "Accessor"

    Public ReadOnly Property DataBaseType() As DataBaseTypes
        Get
            Return _dbTypes
        End Get
    End Property

    ''' <summary>
    ''' Returns a new DbDataSource on every read; no state from this instance is passed to it.
    ''' </summary>
    Public ReadOnly Property DbDataSource() As DbDataSource
        Get
            Return New DbDataSource
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
    End Property

    ''' <summary>
    ''' Write-only, so callers can switch null conversion on or off but cannot read the current
    ''' setting back.
    ''' </summary>
    Public WriteOnly Property IsNullConvert() As Boolean
        Set(ByVal value As Boolean)
            _isNullConvert = value
        End Set
    End Property

    ''' <summary>
    ''' Reads State from the connection of the active provider. After Dispose the structures hold no
    ''' connection, so this property must not be read then.
    ''' </summary>
    Public ReadOnly Property ConnectionState() As ConnectionState
        Get
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    Return _sqlStructure.Connection.State
                Case DataBaseTypes.OleDb
                    Return _oleStructure.Connection.State
            End Select
        End Get
    End Property

    Public ReadOnly Property IsBeginningTransaction() As Boolean
        Get
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' ADO.NET clears a transaction's Connection once it is committed or rolled
                    ' back. This check therefore reports False for a finished transaction, even
                    ' though the field still holds the object.
                    If _sqlStructure.Transaction IsNot Nothing AndAlso _sqlStructure.Transaction.Connection IsNot Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                Case DataBaseTypes.OleDb
                    If _oleStructure.Transaction IsNot Nothing AndAlso _oleStructure.Transaction.Connection IsNot Nothing Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
        End Get
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' データベースの操作を行うインスタンスを作成する <see cref="DbBase">DbBaseクラス</see>のインスタンス
    ''' </summary>
    ''' <param name="dbTypes">データベースのタイプ <see cref="DataBaseTypes">DataBaseTypes</see>値</param>
    ''' <remarks>データベースの操作を行うための各種オブジェクトを生成します。</remarks>
    Public Sub New(ByVal dbTypes As DataBaseTypes)
        ' Clears every provider member first. Only the connection is created here; the command,
        ' adapter and transaction are created later by the methods that need them.
        Try
            _sqlStructure.Connection = Nothing
            _sqlStructure.Command = Nothing
            _sqlStructure.DataAdapter = Nothing
            _sqlStructure.Transaction = Nothing
            _oleStructure.Connection = Nothing
            _oleStructure.Command = Nothing
            _oleStructure.DataAdapter = Nothing
            _oleStructure.Transaction = Nothing

            _dbTypes = dbTypes

            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' The connection has no connection string yet; Connect supplies it and opens
                    ' it.
                    _sqlStructure.Connection = New SqlConnection
                Case DataBaseTypes.OleDb
                    _oleStructure.Connection = New OleDbConnection
            End Select
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        Finally
            ' The Finally block resets these two fields whether or not construction failed.
            _isNullConvert = False
            _connectionString = String.Empty
        End Try
    End Sub

#End Region

#Region "Connection Methods"

    ''' <summary>
    ''' データベースに接続する
    ''' </summary>
    ''' <param name="connectionString">接続文字列</param>
    ''' <remarks>データベースに接続し操作を可能にします。</remarks>
    Public Sub Connect(ByVal connectionString As String)
        Try
            ' The string is stored before Open, so ConnectionString reports the attempted string
            ' even if Open throws.
            _connectionString = connectionString

            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' ADO.NET refuses to change ConnectionString on an open connection, so calling
                    ' Connect twice needs a Disconnect in between.
                    _sqlStructure.Connection.ConnectionString = Me.ConnectionString
                    _sqlStructure.Connection.Open()
                Case DataBaseTypes.OleDb
                    _oleStructure.Connection.ConnectionString = Me.ConnectionString
                    _oleStructure.Connection.Open()
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' データベースから切断する
    ''' </summary>
    ''' <remarks>データベースへの接続を切ります。</remarks>
    Public Sub Disconnect()
        ' Close keeps the connection object, so Connect can reopen it afterwards, even with a
        ' different string.
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    _sqlStructure.Connection.Close()
                Case DataBaseTypes.OleDb
                    _oleStructure.Connection.Close()
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' データベースへの接続を解放する
    ''' </summary>
    ''' <remarks>データベースへの接続とデータアダプター、トランザクションが解放されます。</remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' Resources are released in the order adapter, transaction, connection.
                    If _sqlStructure.DataAdapter IsNot Nothing Then
                        _sqlStructure.DataAdapter.Dispose()
                    End If
                    If _sqlStructure.Transaction IsNot Nothing Then
                        _sqlStructure.Transaction.Dispose()
                    End If
                    If _sqlStructure.Connection IsNot Nothing Then
                        ' The connection is closed through Disconnect and disposed only while its
                        ' state is not Closed.
                        If _sqlStructure.Connection.State <> Data.ConnectionState.Closed Then
                            Me.Disconnect()
                            _sqlStructure.Connection.Dispose()
                        End If
                    End If
                Case DataBaseTypes.OleDb
                    If _oleStructure.DataAdapter IsNot Nothing Then
                        _oleStructure.DataAdapter.Dispose()
                    End If
                    If _oleStructure.Transaction IsNot Nothing Then
                        _oleStructure.Transaction.Dispose()
                    End If
                    If _oleStructure.Connection IsNot Nothing AndAlso _oleStructure.Connection.State <> Data.ConnectionState.Closed Then
                        Me.Disconnect()
                        _oleStructure.Connection.Dispose()
                    End If
            End Select
        Catch ex As Exception
            Throw
        Finally
            ' Runs even if disposal throws, leaving every provider member Nothing. Any later call
            ' that touches the connection or command fails with a NullReferenceException.
            _sqlStructure = New SqlStructure
            _oleStructure = New OleDbStructure
        End Try
    End Sub

#End Region

#Region "Transaction Methods"

    ''' <summary>
    ''' トランザクションを開始する
    ''' </summary>
    ''' <remarks>トランザクションを開始します。</remarks>
    Public Sub BeginTransaction()
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' The connection must already be open. The transaction is attached to the
                    ' shared command at the next SetCommandProperty call, so every later query and
                    ' execute runs inside it.
                    _sqlStructure.Transaction = _sqlStructure.Connection.BeginTransaction()
                Case DataBaseTypes.OleDb
                    _oleStructure.Transaction = _oleStructure.Connection.BeginTransaction()
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' トランザクションをコミットする
    ''' </summary>
    ''' <remarks>操作結果をデータベースに反映します。</remarks>
    Public Sub CommitTransaction()
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' Throws a NullReferenceException if BeginTransaction was never called. After
                    ' a commit the field keeps the finished transaction, but
                    ' IsBeginningTransaction then reports False.
                    _sqlStructure.Transaction.Commit()
                Case DataBaseTypes.OleDb
                    _oleStructure.Transaction.Commit()
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' トランザクションをロールバックする
    ''' </summary>
    ''' <remarks>実行中の操作を廃棄し、データベースに反映しません。 <see cref="BeginTransaction"/>が開始しているときのデータベースの状態に戻します。</remarks>
    Public Sub RoolbackTransaction()
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' Undoes every statement run since BeginTransaction. Like commit, this leaves
                    ' the finished transaction object in the field.
                    _sqlStructure.Transaction.Rollback()
                Case DataBaseTypes.OleDb
                    _oleStructure.Transaction.Rollback()
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Get Methods"

    ''' <summary>
    ''' テーブルのスキーマ情報を取得する
    ''' </summary>
    ''' <param name="tableName">取得するテーブルの名前</param>
    ''' <returns>テーブルの情報を格納した <see cref="DataTable">DataTable</see></returns>
    ''' <remarks>テーブルスキーマ情報を取得します。列名とデータ型のみのデータを取ります。</remarks>
    Public Function GetTableSchema(ByVal tableName As String) As DataTable
        ' The table name is inserted into the text as given, so names that need it must arrive
        ' already bracketed. TOP 1 is syntax that both SQL Server and Access accept.
        Dim sql As String = String.Format("SELECT TOP 1 * FROM {0}", tableName)

        Using ds As New DataSet
            Try
                ' Passing Nothing for parameters leaves the shared command with an empty parameter
                ' list.
                SetCommandProperty(CommandType.Text, sql, Nothing)

                Select Case Me.DataBaseType
                    Case DataBaseTypes.SqlServer
                        If _sqlStructure.DataAdapter Is Nothing Then
                            _sqlStructure.DataAdapter = New SqlDataAdapter
                        End If
                        ' After this line, the adapter's SelectCommand refers to the shared
                        ' command, which a later Update hands to the command builder.
                        _sqlStructure.DataAdapter.SelectCommand = _sqlStructure.Command
                        ' FillSchema with SchemaType.Mapped loads only column metadata (names,
                        ' types, keys), not rows. It creates the table under tableName inside ds.
                        _sqlStructure.DataAdapter.FillSchema(ds, SchemaType.Mapped, tableName)
                    Case DataBaseTypes.OleDb
                        If _oleStructure.DataAdapter Is Nothing Then
                            _oleStructure.DataAdapter = New OleDbDataAdapter
                        End If
                        _oleStructure.DataAdapter.SelectCommand = _oleStructure.Command
                        _oleStructure.DataAdapter.FillSchema(ds, SchemaType.Mapped, tableName)
                End Select

                ' Looks the table up by the same name passed to FillSchema.
                Return ds.Tables(tableName)
            Catch ex As Exception
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' SELECT文に対して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    Public Function GetDataSet(ByVal sql As String) As DataSet
        ' A start and maximum of 0 make DataAdapter.Fill return every row. The empty table name
        ' makes the table name come from the SQL text.
        Return Me.GetDataSet(sql, 0, 0, String.Empty, Nothing)
    End Function

    ''' <summary>
    ''' SELECT文とパラメータ設定に対して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    Public Function GetDataSet(ByVal sql As String, ByVal dbParameterC As DbParameterCollection) As DataSet
        Return Me.GetDataSet(sql, 0, 0, String.Empty, dbParameterC)
    End Function

    ''' <summary>
    ''' SELECT文と読み取り開始位置、返される最大レコード数を指定して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="startRecord">読み取りが開始されるレコード位置</param>
    ''' <param name="maxRecord">返される最大レコード数</param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>テーブル名にはSELECT文のFROM節のテーブル名が使われます。</remarks>
    Public Function GetDataSet(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecord As Integer) As DataSet
        ' Paging form without parameters; the table name is still read from the FROM clause.
        Return Me.GetDataSet(sql, startRecord, maxRecord, String.Empty, Nothing)
    End Function

    ''' <summary>
    ''' SELECT文とパラメータ設定、読み取り開始位置、返される最大レコード数を指定して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="startRecord">読み取りが開始されるレコード位置</param>
    ''' <param name="maxRecord">返される最大レコード数</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>テーブル名にはSELECT文のFROM節のテーブル名が使われます。</remarks>
    Public Function GetDataSet(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecord As Integer, ByVal dbParameterC As DbParameterCollection) As DataSet
        Return Me.GetDataSet(sql, startRecord, maxRecord, String.Empty, dbParameterC)
    End Function

    ''' <summary>
    ''' SELECT文と読み取り開始位置、返される最大レコード数を指定して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="startRecord">読み取りが開始されるレコード位置</param>
    ''' <param name="maxRecord">返される最大レコード数</param>
    ''' <param name="tableName">テーブル名</param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>テーブル名は任意のものを指定できます。</remarks>
    Public Function GetDataSet(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecord As Integer, ByVal tableName As String) As DataSet
        ' Lets the caller pick the DataTable name instead of deriving it from the SQL text.
        Return Me.GetDataSet(sql, startRecord, maxRecord, tableName, Nothing)
    End Function

    ''' <summary>
    ''' SELECT文とパラメータ設定、読み取り開始位置、返される最大レコード数を指定して全てのレコードを取得する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="startRecord">読み取りが開始されるレコード位置</param>
    ''' <param name="maxRecord">返される最大レコード数</param>
    ''' <param name="srcTableName">テーブル名</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>SELECT文で指定されたテーブル条件にそったレコード全てを格納する <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>テーブル名は任意のものを指定できます。</remarks>
    Public Function GetDataSet(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecord As Integer, _
                                  ByVal srcTableName As String, ByVal dbParameterC As DbParameterCollection) As DataSet
        Dim tableName As String
        Using ds As New DataSet
            Try
                ' In VB, comparing Nothing with String.Empty using = gives True, so a Nothing name
                ' also triggers derivation. For example, "SELECT * FROM Orders WHERE Id = @Id"
                ' yields "Orders".
                If srcTableName = String.Empty Then
                    tableName = GetTableNameFromSql(sql)
                Else
                    tableName = srcTableName
                End If

                SetCommandProperty(CommandType.Text, sql, dbParameterC)

                Select Case Me.DataBaseType
                    Case DataBaseTypes.SqlServer
                        If _sqlStructure.DataAdapter Is Nothing Then
                            _sqlStructure.DataAdapter = New SqlDataAdapter
                        End If
                        _sqlStructure.DataAdapter.SelectCommand = _sqlStructure.Command
                        ' Fill skips startRecord rows (counting from zero) and keeps at most
                        ' maxRecord, where 0 means no limit. For example, start 20 and max 10 keep
                        ' result rows 21 through 30; the adapter still reads the skipped rows.
                        _sqlStructure.DataAdapter.Fill(ds, startRecord, maxRecord, tableName)
                    Case DataBaseTypes.OleDb
                        If _oleStructure.DataAdapter Is Nothing Then
                            _oleStructure.DataAdapter = New OleDbDataAdapter
                        End If
                        _oleStructure.DataAdapter.SelectCommand = _oleStructure.Command
                        _oleStructure.DataAdapter.Fill(ds, startRecord, maxRecord, tableName)
                End Select

                ' Empties the shared command's parameter list once the fill completes.
                ' SetCommandProperty also clears it at the start of every call.
                ClearCommandParam()

                If _isNullConvert Then
                    ' Only Tables(0) is converted. With a single Fill into a new DataSet, that is
                    ' the table just loaded under tableName.
                    Me.ConvertNullValue(ds.Tables(0))
                End If
                Return ds
            Catch ex As Exception
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' ストアドプロシージャによって指定されたレコードを取得する
    ''' </summary>
    ''' <param name="storedProcedureName">ストアドプロシージャ名</param>
    ''' <returns>ストアドプロシージャによって指定されたレコードが格納された <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>プロシージャ実行時にデータベースからレコードが取得できる場合のみ使えます。</remarks>
    Public Function GetStoredProcedureData(ByVal storedProcedureName As String) As DataSet
        Return Me.GetStoredProcedureData(storedProcedureName, Nothing)
    End Function

    ''' <summary>
    ''' ストアドプロシージャによって指定されたレコードを取得する
    ''' </summary>
    ''' <param name="storedProcedureName">ストアドプロシージャ名</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>ストアドプロシージャによって指定されたレコードが格納された <see cref="DataSet">DataSet</see></returns>
    ''' <remarks>プロシージャ実行時にデータベースからレコードが取得できる場合のみ使えます。</remarks>
    Public Function GetStoredProcedureData(ByVal storedProcedureName As String, ByVal dbParameterC As DbParameterCollection) As DataSet
        ' This DataSet is returned without a Using block, unlike the one in GetDataSet.
        Dim ds As New DataSet

        Try
            ' With CommandType.StoredProcedure, the command text is just the procedure name.
            SetCommandProperty(CommandType.StoredProcedure, storedProcedureName, dbParameterC)

            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    If _sqlStructure.DataAdapter Is Nothing Then
                        _sqlStructure.DataAdapter = New SqlDataAdapter
                    End If
                    _sqlStructure.DataAdapter.SelectCommand = _sqlStructure.Command
                    ' The first result set is named after the procedure. DataAdapter.Fill names
                    ' further result sets by appending 1, 2 and so on to that name.
                    _sqlStructure.DataAdapter.Fill(ds, storedProcedureName)
                Case DataBaseTypes.OleDb
                    If _oleStructure.DataAdapter Is Nothing Then
                        _oleStructure.DataAdapter = New OleDbDataAdapter
                    End If
                    _oleStructure.DataAdapter.SelectCommand = _oleStructure.Command
                    _oleStructure.DataAdapter.Fill(ds, storedProcedureName)
            End Select

            ClearCommandParam()

            If _isNullConvert Then
                ' Tables(0) exists only if the procedure returned at least one result set.
                Me.ConvertNullValue(ds.Tables(0))
            End If

            Return ds
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' スカラーを返すSQLを実行し、スカラーを返す
    ''' </summary>
    ''' <param name="sql">SQL文</param>
    ''' <returns>スカラー</returns>
    ''' <remarks>例 : SELECT COUNT(*)～などの形で件数などを返すSQL文の結果を返します。</remarks>
    Public Function GetScalar(ByVal sql As String) As Object
        Return Me.GetScalar(sql, Nothing)
    End Function

    ''' <summary>
    ''' スカラーを返すSQLを実行し、スカラーを返す
    ''' </summary>
    ''' <param name="sql">SQL文</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>スカラー</returns>
    ''' <remarks>例 : SELECT COUNT(*)～などの形で件数などを返すSQL文の結果を返します。</remarks>
    Public Function GetScalar(ByVal sql As String, ByVal dbParameterC As DbParameterCollection) As Object
        Dim result As Object = Nothing

        Try
            SetCommandProperty(CommandType.Text, sql, dbParameterC)

            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' ExecuteScalar returns the first column of the first row. It returns Nothing
                    ' when there are no rows and DBNull.Value when that column is null. Parameters
                    ' remain on the command until the next SetCommandProperty.
                    result = _sqlStructure.Command.ExecuteScalar()
                Case DataBaseTypes.OleDb
                    result = _oleStructure.Command.ExecuteScalar()
            End Select

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データリーダーオブジェクトを返す
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <returns>データリーダーオブジェクトである <see cref="DbDataReader">DbDataReader</see></returns>
    ''' <remarks>データリーダーを返します。</remarks>
    Public Function GetDataReader(ByVal sql As String) As DbDataReader
        Return Me.GetDataReader(sql, Nothing)
    End Function

    ''' <summary>
    ''' データリーダーオブジェクトを返す
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>データリーダーオブジェクトである <see cref="DbDataReader">DbDataReader</see></returns>
    ''' <remarks>データリーダーを返します。</remarks>
    Public Function GetDataReader(ByVal sql As String, ByVal dbParameterC As DbParameterCollection) As DbDataReader
        Dim reader As DbDataReader = Nothing
        Try
            SetCommandProperty(CommandType.Text, sql, dbParameterC)

            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' The shared, fully configured command is handed to DbDataReader; how and when
                    ' it executes is up to that class.
                    reader = New DbDataReader(_sqlStructure.Command)
                Case DataBaseTypes.OleDb
                    reader = New DbDataReader(_oleStructure.Command)
            End Select

            ' Empties the shared command's parameter list right after the DbDataReader is built.
            Me.ClearCommandParam()

            Return reader
        Catch ex As Exception
            Throw
        Finally
            ' Return captures the reader before Finally runs, so clearing the local variable does
            ' not affect what the caller receives.
            reader = Nothing
        End Try
    End Function

#End Region

#Region "Execute Methods"

    ''' <summary>
    ''' SQL文を実行する
    ''' </summary>
    ''' <param name="sql">データベースを操作するSQL文<para>挿入、更新、削除</para></param>
    ''' <returns>影響を受けたレコード数</returns>
    ''' <remarks>SELECT文の代わりに使えるメソッドはありません。</remarks>
    Public Function Execute(ByVal sql As String) As Integer
        Return Me.Execute(sql, Nothing)
    End Function

    ''' <summary>
    ''' SQL文を実行する
    ''' </summary>
    ''' <param name="sql">データベースを操作するSQL文<para>挿入、更新、削除</para></param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    ''' <returns>影響を受けたレコード数</returns>
    ''' <remarks>SELECT文の代わりに使えるメソッドはありません。</remarks>
    Public Function Execute(ByVal sql As String, ByVal dbParameterC As DbParameterCollection) As Integer
        Dim affectedRecord As Integer = 0

        Try
            ' The shared command picks up the current transaction here, if one exists.
            SetCommandProperty(CommandType.Text, sql, dbParameterC)
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' ExecuteNonQuery returns the number of affected rows for INSERT, UPDATE and
                    ' DELETE, and -1 for most other statements.
                    affectedRecord = _sqlStructure.Command.ExecuteNonQuery()
                Case DataBaseTypes.OleDb
                    affectedRecord = _oleStructure.Command.ExecuteNonQuery()
            End Select

            ClearCommandParam()
            Return affectedRecord
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' データセットのデータをテーブルに反映する
    ''' </summary>
    ''' <param name="ds">データセット</param>
    ''' <returns>更新された行数</returns>
    Public Function Update(ByVal ds As DataSet) As Integer
        Try
            ' Passes Nothing as the table name, which leads to DataAdapter.Update(DataSet). That
            ' overload writes back the table mapped as "Table". A DataSet filled by GetDataSet
            ' under another name needs the overload that takes tableName.
            Return Me.Update(ds, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データセットのデータをテーブルに反映する
    ''' </summary>
    ''' <param name="ds">データセット</param>
    ''' <param name="tableName">テーブル名</param>
    ''' <returns>更新された行数</returns>
    Public Function Update(ByVal ds As DataSet, ByVal tableName As String) As Integer
        Try
            ' The DirectCast to Object selects the private Object overload; otherwise this call
            ' would bind to itself and recurse.
            Return Me.Update(DirectCast(ds, Object), tableName)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データテーブルのデータをテーブルに反映する
    ''' </summary>
    ''' <param name="dt">データテーブル</param>
    ''' <returns>更新された行数</returns>
    Public Function Update(ByVal dt As DataTable) As Integer
        Try
            ' The cast routes the DataTable to the private Object overload, with no table name.
            Return Me.Update(DirectCast(dt, Object), Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データロウのデータをテーブルに反映する
    ''' </summary>
    ''' <param name="dr">データロウ</param>
    ''' <returns>更新された行数</returns>
    Public Function Update(ByVal dr() As DataRow) As Integer
        Try
            ' Only the rows in the array are written back; their changes are applied through the
            ' adapter's generated commands.
            Return Me.Update(DirectCast(dr, Object), Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 全てのデータタイプのデータをテーブルに反映する (Non Public)
    ''' </summary>
    ''' <param name="obj">更新するデータが格納されたオブジェクト</param>
    ''' <param name="tableName">テーブル名</param>
    ''' <returns>更新された行数</returns>
    ''' <remarks>更新に対応するデータタイプ : DataTable, DataSet, DataRow()</remarks>
    Private Function Update(ByVal obj As Object, ByVal tableName As String) As Integer
        Dim updateRow As Integer = 0
        Dim tableCmdBuilder As SqlCommandBuilder = Nothing
        Dim oleCmdBuilder As OleDbCommandBuilder = Nothing


        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' SqlCommandBuilder derives INSERT, UPDATE and DELETE from the adapter's
                    ' SelectCommand, which is the shared command. Its text must still be the
                    ' SELECT that loaded the data, so run no other query in between. That SELECT
                    ' must return a primary key or unique column for updates and deletes to be
                    ' generated. The adapter exists only after a Get method has run.
                    tableCmdBuilder = New SqlCommandBuilder(_sqlStructure.DataAdapter)
                    If TypeOf obj Is DataSet Then
                        If tableName Is Nothing Then
                            updateRow = _sqlStructure.DataAdapter.Update(DirectCast(obj, DataSet))
                        Else
                            updateRow = _sqlStructure.DataAdapter.Update(DirectCast(obj, DataSet), tableName)
                        End If
                    ElseIf TypeOf obj Is DataTable Then
                        updateRow = _sqlStructure.DataAdapter.Update(DirectCast(obj, DataTable))
                    ElseIf TypeOf obj Is DataRow() Then
                        updateRow = _sqlStructure.DataAdapter.Update(DirectCast(obj, DataRow()))
                    End If
                Case DataBaseTypes.OleDb
                    ' The OLE DB branch follows the same rules, with OleDbCommandBuilder
                    ' generating the commands.
                    oleCmdBuilder = New OleDbCommandBuilder(_oleStructure.DataAdapter)
                    If TypeOf obj Is DataSet Then
                        If tableName Is Nothing Then
                            updateRow = _oleStructure.DataAdapter.Update(DirectCast(obj, DataSet))
                        Else
                            updateRow = _oleStructure.DataAdapter.Update(DirectCast(obj, DataSet), tableName)
                        End If
                    ElseIf TypeOf obj Is DataTable Then
                        updateRow = _oleStructure.DataAdapter.Update(DirectCast(obj, DataTable))
                    ElseIf TypeOf obj Is DataRow() Then
                        updateRow = _oleStructure.DataAdapter.Update(DirectCast(obj, DataRow()))
                    End If
            End Select

            Return updateRow
        Catch ex As Exception
            Throw
        Finally
            ' The builders are disposed in Finally, so each Update call attaches a fresh builder
            ' to the adapter.
            If tableCmdBuilder IsNot Nothing Then
                tableCmdBuilder.Dispose()
            End If
            If oleCmdBuilder IsNot Nothing Then
                oleCmdBuilder.Dispose()
            End If
            tableCmdBuilder = Nothing
            oleCmdBuilder = Nothing
        End Try
    End Function

#End Region

#Region "Command Structure Methods"

    ''' <summary>
    ''' パラメータをコマンドオブジェクトにセットする
    ''' </summary>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    Private Sub SetCommandParam(ByVal dbParameterC As DbParameterCollection)
        Try
            ' Copies only the name and value, so the provider infers the type. The collection must
            ' not be Nothing, because For Each over Nothing throws.
            For Each param As DbParameter In dbParameterC
                Select Case Me.DataBaseType
                    Case DataBaseTypes.SqlServer
                        _sqlStructure.Command.Parameters.AddWithValue(param.ParameterName, param.Value)
                    Case DataBaseTypes.OleDb
                        _oleStructure.Command.Parameters.AddWithValue(param.ParameterName, param.Value)
                End Select
            Next
        Catch exargs As ArgumentException
            Throw exargs
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' コマンドのプロパティをセットする
    ''' </summary>
    ''' <param name="command">コマンドタイプ <see cref="CommandType">CommandType</see></param>
    ''' <param name="commandText">コマンド名</param>
    ''' <param name="dbParameterC">パラメータ設定を格納した <see cref="DbParameterCollection">DbParameterCollection</see></param>
    Private Sub SetCommandProperty(ByVal command As CommandType, ByVal commandText As String, ByVal dbParameterC As DbParameterCollection)
        Dim dbParam As DbParameter

        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' The command is created once per instance and bound to the connection at
                    ' creation. Every later call reuses and reconfigures it.
                    If _sqlStructure.Command Is Nothing Then
                        _sqlStructure.Command = New SqlCommand
                        _sqlStructure.Command.Connection = _sqlStructure.Connection
                    End If

                    ' SQL Server requires a command on a connection with a pending local
                    ' transaction to carry that transaction, so it is attached before each
                    ' execution.
                    If _sqlStructure.Transaction IsNot Nothing Then
                        _sqlStructure.Command.Transaction = _sqlStructure.Transaction
                    End If

                    _sqlStructure.Command.CommandType = command
                    _sqlStructure.Command.CommandText = commandText
                    ' A CommandTimeout of 0 means the command waits with no time limit.
                    _sqlStructure.Command.CommandTimeout = 0
                    ' Clearing first ensures parameters from the previous call never carry over
                    ' into this one.
                    _sqlStructure.Command.Parameters.Clear()
                    If dbParameterC IsNot Nothing Then
                        For Each dbParam In dbParameterC
                            ' SqlParameterCollection accepts only SqlParameter objects, and a
                            ' parameter can belong to just one collection. Each DbParameter is
                            ' therefore copied into a new SqlParameter.
                            _sqlStructure.Command.Parameters.Add(GetSqlParameter(dbParam))
                        Next
                    End If
                Case DataBaseTypes.OleDb
                    If _oleStructure.Command Is Nothing Then
                        _oleStructure.Command = New OleDbCommand
                        _oleStructure.Command.Connection = _oleStructure.Connection
                    End If

                    If _oleStructure.Transaction IsNot Nothing Then
                        _oleStructure.Command.Transaction = _oleStructure.Transaction
                    End If

                    _oleStructure.Command.CommandType = command
                    _oleStructure.Command.CommandText = commandText
                    _oleStructure.Command.CommandTimeout = 0
                    _oleStructure.Command.Parameters.Clear()
                    If dbParameterC IsNot Nothing Then
                        For Each dbParam In dbParameterC
                            ' OLE DB binds parameters by position (? placeholders), not by name.
                            ' The collection's order must therefore match the order of
                            ' placeholders in the SQL.
                            _oleStructure.Command.Parameters.Add(GetOleParameter(dbParam))
                        Next
                    End If
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' DbParameterに格納された情報をSqlParameterオブジェクトに設定し作成する
    ''' </summary>
    ''' <param name="dbParameter">パラメータ設定を格納した <see cref="DbParameter">DbParameter</see></param>
    ''' <returns>設定された <see cref="SqlParameter">SqlParameter</see></returns>
    Private Function GetSqlParameter(ByVal dbParameter As DbParameter) As SqlParameter
        Try
            ' The name-and-value constructor infers the type from the value.
            Dim sqlParam As New SqlParameter(dbParameter.ParameterName, dbParameter.Value)
            ' A source DbType of Object keeps the inferred type; any other DbType overrides it.
            If dbParameter.DbType <> DbType.Object Then
                sqlParam.DbType = dbParameter.DbType
            End If
            ' With Size 0, the provider takes variable lengths from the value itself.
            sqlParam.Size = dbParameter.Size
            ' Output and return values are written to this copy, which the command holds. The
            ' caller's DbParameter is left unchanged.
            sqlParam.Direction = dbParameter.Direction
            sqlParam.IsNullable = dbParameter.IsNullable
            sqlParam.Precision = dbParameter.Precision
            sqlParam.Scale = dbParameter.Scale
            sqlParam.SourceColumn = dbParameter.SourceColumn
            sqlParam.SourceVersion = dbParameter.SourceVersion

            Return sqlParam
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DbParameterに格納された情報をOleDbParameterオブジェクトに設定し作成する
    ''' </summary>
    ''' <param name="dbParameter">パラメータ設定を格納した <see cref="DbParameter">DbParameter</see></param>
    ''' <returns>設定された <see cref="OleDbParameter">OleDbParameter</see></returns>
    Private Function GetOleParameter(ByVal dbParameter As DbParameter) As OleDbParameter
        Try
            ' Same mapping as GetSqlParameter, but it builds an OleDbParameter for the OLE DB
            ' command.
            Dim oleParam As New OleDbParameter(dbParameter.ParameterName, dbParameter.Value)
            If dbParameter.DbType <> DbType.Object Then
                oleParam.DbType = dbParameter.DbType
            End If
            oleParam.Size = dbParameter.Size
            oleParam.Direction = dbParameter.Direction
            oleParam.IsNullable = dbParameter.IsNullable
            oleParam.Precision = dbParameter.Precision
            oleParam.Scale = dbParameter.Scale
            oleParam.SourceColumn = dbParameter.SourceColumn
            oleParam.SourceVersion = dbParameter.SourceVersion

            Return oleParam
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Clear Methods"

    ''' <summary>
    ''' コマンドオブジェクトに設定されたパラメータをクリアする
    ''' </summary>
    Private Sub ClearCommandParam()
        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' Does nothing if no command has been created yet.
                    If _sqlStructure.Command IsNot Nothing Then
                        _sqlStructure.Command.Parameters.Clear()
                    End If
                Case DataBaseTypes.OleDb
                    If _oleStructure.Command IsNot Nothing Then
                        _oleStructure.Command.Parameters.Clear()
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Make Connection String"


    ''' <summary>
    ''' 接続文字列を作成する
    ''' </summary>
    ''' <param name="dbName">データベース名 * SqlServerの場合はサーバー上のデータベース名を指定 * Accessの場合はデータベースファイルのフルパスを指定</param>
    ''' <param name="serverName">サーバー名 * SqlServerの場合はサーバー名を指定(例:localhost\SQLEXPRESS) * Accessの場合は文字列の指定は不要なため、何も設定しない</param>
    ''' <param name="userID">ユーザー名 * SqlServer以外は文字列の指定は不要なため、何も設定しない</param>
    ''' <param name="password">パスワード * 不要な場合は何も設定しない</param>
    ''' <returns>データベースに接続する際に使われる文字列</returns>
    Public Function MakeConnectionString(ByVal dbName As String, ByVal serverName As String, ByVal userID As String, ByVal password As String) As String
        Dim result As New StringBuilder

        Try
            Select Case Me.DataBaseType
                Case DataBaseTypes.SqlServer
                    ' Example: dbName "Sales", serverName "localhost\SQLEXPRESS" and empty
                    ' credentials give "Data Source=localhost\SQLEXPRESS;Initial
                    ' Catalog=Sales;Integrated Security=SSPI;Persist Security Info=False".
                    result.Append(String.Format("Data Source={0};", serverName))
                    result.Append(String.Format("Initial Catalog={0};", dbName))
                    ' SQL authentication is used only when both userID and password are non-empty.
                    ' If either is empty or Nothing, Windows integrated security is used instead.
                    If userID <> String.Empty AndAlso password <> String.Empty Then
                        result.Append(String.Format("User ID={0};", userID))
                        result.Append(String.Format("Password={0};", password))
                    Else
                        result.Append("Integrated Security=SSPI;")
                        result.Append("Persist Security Info=False")
                    End If
                Case DataBaseTypes.OleDb
                    ' GetExtension includes the dot. Only ".accdb" selects the ACE provider;
                    ' ".mdb" and any other extension select Jet 4.0.
                    If Path.GetExtension(dbName) = ".accdb" Then
                        result.Append("Provider=Microsoft.ACE.OLEDB.12.0;")
                    Else
                        result.Append("Provider=Microsoft.Jet.OLEDB.4.0;")
                    End If
                    result.Append(String.Format("Data Source={0};", dbName))
                    ' PWD carries the database file's password, and the key is added only when a
                    ' password is given.
                    If password <> String.Empty Then
                        result.Append(String.Format("PWD={0};", password))
                    End If
            End Select
            Return result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Get SQL for Debug"

    ''' <summary>
    ''' Builds a readable copy of the SQL text by replacing each parameter name with its literal
    ''' value; nothing is executed. OLE DB text that uses ? placeholders has no names to replace, so
    ''' it comes back unchanged.
    ''' </summary>
    Public Function GetDevelopmentSql(ByVal sql As String, ByVal dbParameterC As DbParameterCollection) As String
        Dim dType As DbType
        Dim value As String = ""

        Try
            Dim builder As New StringBuilder(sql)
            If dbParameterC IsNot Nothing Then
                Dim param As DbParameter
                For Each param In dbParameterC
                    ' Both Nothing and DBNull.Value are shown as the word null.
                    If param.Value Is Nothing Then
                        value = "null"
                    ElseIf param.Value Is DBNull.Value Then
                        value = "null"
                    Else
                        Dim sqlParam As SqlParameter
                        Dim oleParam As OleDbParameter
                        Select Case Me.DataBaseType
                            Case DataBaseTypes.SqlServer
                                ' Converting through GetSqlParameter yields the DbType the
                                ' provider would actually use, including the type inferred from
                                ' the value when DbType is Object.
                                sqlParam = GetSqlParameter(param)
                                dType = sqlParam.DbType
                            Case DataBaseTypes.OleDb
                                oleParam = GetOleParameter(param)
                                dType = oleParam.DbType
                        End Select
                        Select Case dType
                            ' Object and Binary values are shown only by their type name, not
                            ' their content.
                            Case DbType.Object, DbType.Binary
                                value = dType.ToString
                            Case DbType.StringFixedLength, DbType.String, DbType.AnsiString, DbType.AnsiStringFixedLength
                                ' String types are wrapped in single quotes. Other types are
                                ' converted with CType, so dates and decimals appear in
                                ' current-culture format.
                                value = String.Format("'{0}'", CType(param.Value, String))
                            Case Else
                                value = CType(param.Value, String)
                        End Select
                    End If
                    ' StringBuilder.Replace substitutes every occurrence of the name. If one
                    ' parameter name is a prefix of another (for example @Id and @Id2), the
                    ' shorter name is also replaced inside the longer one.
                    builder = builder.Replace(param.ParameterName, value)
                Next
            End If

            Return builder.ToString
        Catch ex As Exception
            Throw
        Finally
            dType = Nothing
        End Try
    End Function

#End Region

#Region "Datatable Null Convert Method"

    ''' <summary>
    ''' DataTable内のnullを指定されたデータ型にあったデフォルト値に変換する
    ''' </summary>
    ''' <param name="dt">変換先のDataTable</param>
    Private Sub ConvertNullValue(ByRef dt As DataTable)
        Try
            Dim dr As DataRow
            Dim dc As DataColumn
            ' Checks every cell in the table, row by row.
            For Each dr In dt.Rows
                For Each dc In dr.Table.Columns
                    If CType(dr.IsNull(dc), Boolean) Then  'If the value of the DataColumn is NULL.
                        Dim typeName As String = dc.DataType.Name
                        ' Matches on the short type name: String becomes empty, numeric types
                        ' become 0, and Boolean becomes False. Other types such as DateTime, Guid
                        ' or byte arrays stay DBNull.
                        Select Case typeName
                            Case System.Type.GetType("System.String").Name
                                dr(dc) = String.Empty
                            Case System.Type.GetType("System.Byte").Name, System.Type.GetType("System.Int16").Name, System.Type.GetType("System.Int32").Name, System.Type.GetType("System.Int64").Name, _
                                System.Type.GetType("System.Single").Name, System.Type.GetType("System.Double").Name, System.Type.GetType("System.Decimal").Name
                                ' The Integer 0 is converted to the column's own type, such as
                                ' Decimal or Double.
                                dr(dc) = 0
                            Case System.Type.GetType("System.Boolean").Name
                                ' Writing to an Unchanged row marks it Modified, so a later Update
                                ' also sends these default values to the database.
                                dr(dc) = False
                        End Select
                    End If
                Next
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "SQL Text"

    ''' <summary>
    ''' FROM節からテーブル名を抽出する
    ''' </summary>
    ''' <param name="sql">SELECT文</param>
    ''' <returns>テーブル名</returns>
    Private Function GetTableNameFromSql(ByVal sql As String) As String
        Try
            Dim result As String
            ' Looks for " FROM " in uppercase, with a space on each side, after the first
            ' character. A lowercase from, or a line break next to FROM, yields "Table".
            If sql.IndexOf(" FROM ") > 0 Then
                Dim builder As New StringBuilder(sql.Trim)
                ' Removes everything through " FROM ". For example, "SELECT Id FROM Customers
                ' WHERE Id = @Id" becomes "Customers WHERE Id = @Id".
                builder.Remove(0, builder.ToString.IndexOf(" FROM ") + " FROM ".Length)
                If builder.ToString.IndexOf(CType(" ", Char)) > 0 Then
                    ' Keeps the text up to the next space, giving "Customers". A trailing name
                    ' with nothing after it, as in "SELECT * FROM Orders", is kept whole.
                    result = builder.ToString.Substring(0, builder.ToString.IndexOf(CType(" ", Char)))
                Else
                    result = builder.ToString
                End If
            Else
                ' "Table" is also the name DataAdapter.Fill uses by default and the one
                ' Update(DataSet) writes back.
                result = "Table"
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Nested Class"

    ''' <summary>
    ''' SQL Server用の構造体
    ''' </summary>
    Private Structure SqlStructure
        ''' <summary>
        ''' Created in the constructor; the other three members are created lazily.
        ''' </summary>
        Public Connection As SqlConnection
        ''' <summary>
        ''' Set by BeginTransaction and kept after commit or rollback, until Dispose replaces the
        ''' structure.
        ''' </summary>
        Public Transaction As SqlTransaction
        ''' <summary>
        ''' One command reused by every query, execute and schema call on this instance.
        ''' </summary>
        Public Command As SqlCommand
        ''' <summary>
        ''' Created by the first Get method and reused, including as the base for Update's command
        ''' builder.
        ''' </summary>
        Public DataAdapter As SqlDataAdapter
    End Structure

    ''' <summary>
    ''' OleDb用の構造体
    ''' </summary>
    Private Structure OleDbStructure
        ''' <summary>
        ''' The OLE DB counterpart to SqlStructure, created and used in the same way.
        ''' </summary>
        Public Connection As OleDbConnection
        Public Transaction As OleDbTransaction
        Public Command As OleDbCommand
        Public DataAdapter As OleDbDataAdapter
    End Structure

#End Region

End Class
