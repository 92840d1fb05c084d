' Provides one forward-only reader over a query result that works with either SQL Server or OLE
' DB, chosen by which command type is passed to the constructor. Construction runs the command at
' once and keeps the provider reader it returns. Every later property and method switches on the
' stored database type and forwards to that one reader. The expected call order is: construct,
' call Read until it returns False, read columns by name or index between calls, then Close.
' Name-based overloads resolve the column ordinal first and hand over to their index-based twins,
' and provider exceptions are rethrown unchanged.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

'*************************************************************************
'
'       クラス名：   Class DbDataReader
'       機能    ：   DbDataReader クラス
'
'*************************************************************************
Public Class DbDataReader

    '
    ' メンバー変数定義
    ' 

    ' エラーメッセージ定数
    Private Const ErrorMessage_RdbTypes As String = "指定されたデータベースタイプは無効です"

    ' リーダーオブジェクト
    Private m_sqlDataReader As SqlDataReader
    ''' <summary>
    ''' Paired with m_sqlDataReader: after a successful construction one of the two holds a live
    ''' reader and the other is Nothing, and every member touches only the one matching
    ''' m_enmDataBaseTypes.
    ''' </summary>
    Private m_oleDataReader As OleDbDataReader

    ' カラム数
    Private m_intFieldCount As Integer

    ' データベースの種類
    Private m_enmDataBaseTypes As DataBaseTypes

    '
    ' プロパティー定義
    '

    ' DataBaseType プロパティー定義
    Private ReadOnly Property DataBaseType() As DataBaseTypes
        Get
            ' Written only by the constructor, so the value is fixed for the life of the instance
            ' and every dispatch in this class sees the same provider.
            Return m_enmDataBaseTypes
        End Get
    End Property

    ' this(string name) プロパティー定義
    Default ReadOnly Property Item(ByVal name As String) As Object
        Get
            ' Lookup by name is left to the provider reader; a row must be current (Read returned
            ' True), and a name the result does not contain makes the provider throw rather than
            ' return Nothing.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.Item(name)

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.Item(name)

            End Select
        End Get
    End Property

    ' this(int i) プロパティー定義
    Default ReadOnly Property Item(ByVal i As Integer) As Object
        Get
            ' Zero-based, from 0 to FieldCount - 1; with three columns, Item(2) is the last one
            ' and Item(3) makes the provider throw.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.Item(i)

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.Item(i)

            End Select
        End Get
    End Property

    ' bool HasRows プロパティー定義
    ReadOnly Property HasRows() As Boolean
        Get
            ' Can be checked before the first Read to learn whether the result holds any row; it
            ' does not move the reader.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.HasRows

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.HasRows

            End Select
        End Get
    End Property

    ' int FieldCount プロパティー定義
    ReadOnly Property FieldCount() As Integer
        Get
            ' Asked of the live reader on each call rather than taken from the count captured in
            ' the constructor.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.FieldCount

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.FieldCount

            End Select
        End Get
    End Property

    ' bool IsClosed プロパティー定義
    ReadOnly Property IsClosed() As Boolean
        Get
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.IsClosed

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.IsClosed

                ' Unlike the other properties, this one has a Case Else, so an unrecognised type
                ' reports the reader as closed.
                Case Else
                    Return True

            End Select
        End Get
    End Property

    ' int Depth プロパティー定義
    ReadOnly Property Depth() As Integer
        Get
            ' Nesting depth as reported by the provider; a plain query result reports 0.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.Depth

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.Depth

            End Select
        End Get
    End Property

    ' int RecordsAffected プロパティー定義
    ReadOnly Property RecordsAffected() As Integer
        Get
            ' The providers report -1 for SELECT statements and the number of changed rows for
            ' INSERT, UPDATE or DELETE; it stays readable after Close, unlike most reader members.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    Return m_sqlDataReader.RecordsAffected

                Case DataBaseTypes.OleDb
                    Return m_oleDataReader.RecordsAffected

            End Select
        End Get
    End Property

    '
    ' コンストラクタ定義
    ' 

    ' DbDataReader コンストラクタ定義（Overloads）
    Public Sub New(ByVal clsSqlCommand As SqlCommand)
        ' The command must already have an open connection, because execution happens inside the
        ' private constructor and not on the first Read.
        Me.New(DataBaseTypes.SqlServer, clsSqlCommand)
    End Sub

    ' DbDataReader コンストラクタ定義（Overloads）
    Public Sub New(ByVal clsOleDbCommand As OleDbCommand)
        Me.New(DataBaseTypes.OleDb, clsOleDbCommand)
    End Sub

    ' DbDataReader コンストラクタ定義
    Private Sub New(ByVal enmDataBaseTypes As DataBaseTypes, ByVal clsCommand As Object)

        ' The Catch only rethrows with a bare Throw, which keeps the original stack trace; every
        ' method below uses the same pattern, so provider exceptions reach the caller unchanged.
        Try

            ' プロパティ設定
            m_enmDataBaseTypes = enmDataBaseTypes

            ' The type is stored first so that this Select and every later member branch through
            ' the same DataBaseType property.
            Select Case DataBaseType
                ' ExecuteReader is called with no CommandBehavior, so closing this reader later
                ' leaves the command's connection open for the caller to close.
                Case DataBaseTypes.SqlServer
                    ' SQL Server用データプロバイダーによるリーダー設定
                    m_sqlDataReader = CType(clsCommand, SqlCommand).ExecuteReader()
                    m_oleDataReader = Nothing
                    ' Captured once here; it comes from the result's column list, so it is known
                    ' even when the result has no rows.
                    m_intFieldCount = m_sqlDataReader.FieldCount

                Case DataBaseTypes.OleDb
                    ' OLE DB用データプロバイダーによるリーダー設定
                    m_sqlDataReader = Nothing
                    ' Same as the SQL Server branch: closing the reader later does not close the
                    ' OLE DB connection.
                    m_oleDataReader = CType(clsCommand, OleDbCommand).ExecuteReader()
                    m_intFieldCount = m_oleDataReader.FieldCount

                ' Both public overloads pass a fixed supported type, so this branch runs only if
                ' the private constructor is given some other value; the fields are reset and the
                ' exception means no instance is returned.
                Case Else
                    ' 指定されたデータベースタイプは無効です
                    m_sqlDataReader = Nothing
                    m_oleDataReader = Nothing
                    m_intFieldCount = 0

                    Throw New DbManipulateException(ErrorMessage_RdbTypes)
            End Select

        Catch exception As Exception
            Throw
        End Try
    End Sub

    '
    ' メソッド定義
    '

    ' Read メソッド定義
    Public Function [Read]() As Boolean
        ' Starts as False, so an unmatched type reads as end of data.
        Dim blnReadComp As Boolean = False

        Try
            ' Each True moves to the next row, and the first call moves onto the first row, so no
            ' column can be read before it; once it returns False the result is used up and value
            ' reads throw.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    blnReadComp = m_sqlDataReader.Read

                Case DataBaseTypes.OleDb
                    blnReadComp = m_oleDataReader.Read

                Case Else
            End Select

            Return blnReadComp

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' Close メソッド定義
    Public Sub Close()

        Try
            ' Closes only the provider reader; IsClosed then returns True and RecordsAffected can
            ' still be read, while Read and column access throw from the provider.
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    m_sqlDataReader.Close()

                Case DataBaseTypes.OleDb
                    m_oleDataReader.Close()

            End Select

        Catch exception As Exception
            Throw
        End Try
    End Sub

    ' GetOrdinal メソッド定義
    Public Function GetOrdinal(ByVal name As String) As Integer
        ' Returns the zero-based index of a named column and throws IndexOutOfRangeException when
        ' no column has that name; resolving it once and then using the index overloads avoids a
        ' name lookup on every row.
        Dim intOrdinal As Integer

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    intOrdinal = m_sqlDataReader.GetOrdinal(name)

                Case DataBaseTypes.OleDb
                    intOrdinal = m_oleDataReader.GetOrdinal(name)

            End Select

            Return intOrdinal

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' GetSchemaTable メソッド定義
    Public Function GetSchemaTable() As DataTable
        ' Returns one row per result column describing it (name, ordinal, type, size and so on),
        ' not the data rows.
        Dim dataTableSchema As DataTable = Nothing

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    dataTableSchema = m_sqlDataReader.GetSchemaTable

                Case DataBaseTypes.OleDb
                    dataTableSchema = m_oleDataReader.GetSchemaTable

            End Select

            Return dataTableSchema

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' GetValues メソッド定義
    Public Function GetValues(ByVal objValues As Object()) As Integer
        ' Copies the current row's values into the caller's array, filling at most its length, and
        ' returns how many were copied; a 3-element array on a 5-column row receives columns 0 to
        ' 2 and the result is 3.
        Dim intValues As Integer
        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    intValues = m_sqlDataReader.GetValues(objValues)

                Case DataBaseTypes.OleDb
                    intValues = m_oleDataReader.GetValues(objValues)

            End Select

            Return intValues

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' GetDataTypeName メソッド定義
    Public Function GetDataTypeName(ByVal strColumnName As String) As String
        ' Resolves the name to an ordinal through the provider, then calls the Integer overload,
        ' which runs the same Select on DataBaseType and returns the database-side type name.
        Dim strDataTypeName As String = String.Empty

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    strDataTypeName = GetDataTypeName(m_sqlDataReader.GetOrdinal(strColumnName))

                Case DataBaseTypes.OleDb
                    strDataTypeName = GetDataTypeName(m_oleDataReader.GetOrdinal(strColumnName))

            End Select

            Return strDataTypeName

        Catch exception As Exception
            Throw
        End Try
    End Function
    Public Function GetDataTypeName(ByVal intColIndex As Integer) As String
        Dim strDataTypeName As String = String.Empty
        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    strDataTypeName = m_sqlDataReader.GetDataTypeName(intColIndex)

                Case DataBaseTypes.OleDb
                    strDataTypeName = m_oleDataReader.GetDataTypeName(intColIndex)

            End Select

            Return strDataTypeName

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' IsDBNull メソッド定義
    Public Function IsDBNull(ByVal strColumnName As String) As Boolean
        ' Check this before the typed GetValue path, because the typed getters throw on a database
        ' NULL instead of returning Nothing.
        Dim blnIsDBNull As Boolean = False

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    blnIsDBNull = Me.IsDBNull(m_sqlDataReader.GetOrdinal(strColumnName))

                Case DataBaseTypes.OleDb
                    blnIsDBNull = Me.IsDBNull(m_oleDataReader.GetOrdinal(strColumnName))

            End Select

            Return blnIsDBNull

        Catch exception As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Index-based form; an index outside 0 to FieldCount - 1 makes the provider throw.
    ''' </summary>
    Public Function IsDBNull(ByVal intColIndex As Integer) As Boolean
        Dim blnIsDBNull As Boolean = False

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    blnIsDBNull = m_sqlDataReader.IsDBNull(intColIndex)

                Case DataBaseTypes.OleDb
                    blnIsDBNull = m_oleDataReader.IsDBNull(intColIndex)

            End Select

            Return blnIsDBNull

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' GetValue メソッド定義
    Public Function GetValue(ByVal strColumnName As String, ByVal typReturn As Type) As Object
        ' The name is turned into an ordinal on every call; when looping over many rows, calling
        ' GetOrdinal once and then the Integer overload avoids repeating that lookup.
        Dim objGetValue As Object = Nothing

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    objGetValue = GetValue(m_sqlDataReader.GetOrdinal(strColumnName), typReturn)

                Case DataBaseTypes.OleDb
                    objGetValue = GetValue(m_oleDataReader.GetOrdinal(strColumnName), typReturn)

            End Select

            Return objGetValue

        Catch exception As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Picks the provider's typed getter by exact Type identity, so typReturn must be one of the
    ''' eleven listed types; any other Type, including Nullable(Of Integer), matches no branch and
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetValue(ByVal intColIndex As Integer, ByVal typReturn As Type) As Object
        Dim objGetValue As Object = Nothing

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    With m_sqlDataReader
                        ' The typed getters do no conversion, so the column's stored type must
                        ' match: GetType(Integer) calls GetInt32, which throws
                        ' InvalidCastException on a bigint column rather than narrowing it, and a
                        ' NULL value also throws here.
                        If typReturn.Equals(GetType(Boolean)) Then
                            objGetValue = .GetBoolean(intColIndex)

                        ElseIf typReturn.Equals(GetType(String)) Then
                            objGetValue = .GetString(intColIndex)

                        ElseIf typReturn.Equals(GetType(Byte)) Then
                            objGetValue = .GetByte(intColIndex)

                        ElseIf typReturn.Equals(GetType(Short)) Then
                            objGetValue = .GetInt16(intColIndex)

                        ElseIf typReturn.Equals(GetType(Integer)) Then
                            objGetValue = .GetInt32(intColIndex)

                        ElseIf typReturn.Equals(GetType(Long)) Then
                            objGetValue = .GetInt64(intColIndex)

                        ElseIf typReturn.Equals(GetType(Decimal)) Then
                            objGetValue = .GetDecimal(intColIndex)

                        ElseIf typReturn.Equals(GetType(Single)) Then
                            objGetValue = .GetFloat(intColIndex)

                        ElseIf typReturn.Equals(GetType(Double)) Then
                            objGetValue = .GetDouble(intColIndex)

                        ElseIf typReturn.Equals(GetType(Date)) Then
                            objGetValue = .GetDateTime(intColIndex)

                        ElseIf typReturn.Equals(GetType(Object)) Then
                            ' GetType(Object) is the only branch that accepts any column type, and
                            ' it returns DBNull.Value for NULL instead of throwing.
                            objGetValue = .GetValue(intColIndex)

                        End If
                    End With

                ' The same type table as the SQL Server branch, applied to the OLE DB reader.
                Case DataBaseTypes.OleDb
                    With m_oleDataReader
                        If typReturn.Equals(GetType(Boolean)) Then
                            objGetValue = .GetBoolean(intColIndex)

                        ElseIf typReturn.Equals(GetType(String)) Then
                            objGetValue = .GetString(intColIndex)

                        ElseIf typReturn.Equals(GetType(Byte)) Then
                            objGetValue = .GetByte(intColIndex)

                        ElseIf typReturn.Equals(GetType(Short)) Then
                            objGetValue = .GetInt16(intColIndex)

                        ElseIf typReturn.Equals(GetType(Integer)) Then
                            objGetValue = .GetInt32(intColIndex)

                        ElseIf typReturn.Equals(GetType(Long)) Then
                            objGetValue = .GetInt64(intColIndex)

                        ElseIf typReturn.Equals(GetType(Decimal)) Then
                            objGetValue = .GetDecimal(intColIndex)

                        ElseIf typReturn.Equals(GetType(Single)) Then
                            objGetValue = .GetFloat(intColIndex)

                        ElseIf typReturn.Equals(GetType(Double)) Then
                            objGetValue = .GetDouble(intColIndex)

                        ElseIf typReturn.Equals(GetType(Date)) Then
                            objGetValue = .GetDateTime(intColIndex)

                        ElseIf typReturn.Equals(GetType(Object)) Then
                            objGetValue = .GetValue(intColIndex)

                        End If
                    End With

            End Select

            ' The value comes back boxed as Object, so callers cast it back to typReturn.
            Return objGetValue

        Catch exception As Exception
            Throw
        End Try

    End Function

    ' GetBytes メソッド定義
    Public Function GetBytes(ByVal strColumnName As String, ByVal lngDataIndex As Long, ByVal abytBuffer As Byte(), ByVal intBufferIndex As Integer, ByVal intLenth As Integer) As Long
        ' Resolves the column name, then calls the Integer overload with the same offsets and
        ' length.
        Dim lngGetBytes As Long = 0

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    lngGetBytes = GetBytes(m_sqlDataReader.GetOrdinal(strColumnName), lngDataIndex, abytBuffer, intBufferIndex, intLenth)

                Case DataBaseTypes.OleDb
                    lngGetBytes = GetBytes(m_oleDataReader.GetOrdinal(strColumnName), lngDataIndex, abytBuffer, intBufferIndex, intLenth)

            End Select

            Return lngGetBytes

        Catch exception As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Copies up to intLenth bytes, starting at byte lngDataIndex of the field, into abytBuffer
    ''' from intBufferIndex, and returns the count copied; for a 10,000-byte field read with
    ''' intLenth 4096 and lngDataIndex advanced by each result, the calls yield 4096, 4096, 1808 and
    ''' then 0.
    ''' </summary>
    Public Function GetBytes(ByVal intColIndex As Integer, ByVal lngDataIndex As Long, ByVal abytBuffer As Byte(), ByVal intBufferIndex As Integer, ByVal intLenth As Integer) As Long
        Dim lngGetBytes As Long = 0
        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    lngGetBytes = m_sqlDataReader.GetBytes(intColIndex, lngDataIndex, abytBuffer, intBufferIndex, intLenth)

                Case DataBaseTypes.OleDb
                    lngGetBytes = m_oleDataReader.GetBytes(intColIndex, lngDataIndex, abytBuffer, intBufferIndex, intLenth)

            End Select

            Return lngGetBytes

        Catch exception As Exception
            Throw
        End Try
    End Function

    ' GetChars メソッド定義
    Public Function GetChars(ByVal strColumnName As String, ByVal lngDataIndex As Long, ByVal achrBuffer As Char(), ByVal intBufferIndex As Integer, ByVal intLenth As Integer) As Long
        ' Resolves the column name, then calls the Integer overload with the same offsets and
        ' length.
        Dim lngGetChars As Long = 0

        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    lngGetChars = GetChars(m_sqlDataReader.GetOrdinal(strColumnName), lngDataIndex, achrBuffer, intBufferIndex, intLenth)

                Case DataBaseTypes.OleDb
                    lngGetChars = GetChars(m_oleDataReader.GetOrdinal(strColumnName), lngDataIndex, achrBuffer, intBufferIndex, intLenth)

            End Select

            Return lngGetChars

        Catch exception As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same chunking as GetBytes but counted in characters, for text columns; advance lngDataIndex
    ''' by each return value until it returns 0.
    ''' </summary>
    Public Function GetChars(ByVal intColIndex As Integer, ByVal lngDataIndex As Long, ByVal achrBuffer As Char(), ByVal intBufferIndex As Integer, ByVal intLenth As Integer) As Long
        Dim lngGetChars As Long = 0
        Try
            Select Case DataBaseType
                Case DataBaseTypes.SqlServer
                    lngGetChars = m_sqlDataReader.GetChars(intColIndex, lngDataIndex, achrBuffer, intBufferIndex, intLenth)

                Case DataBaseTypes.OleDb
                    lngGetChars = m_oleDataReader.GetChars(intColIndex, lngDataIndex, achrBuffer, intBufferIndex, intLenth)

            End Select

            Return lngGetChars

        Catch exception As Exception
            Throw
        End Try
    End Function

End Class

''' <summary>
''' Deriving from ArgumentException lets callers catch an invalid database type with their other
''' bad-argument handlers; it adds nothing beyond the message.
''' </summary>
Public Class DbManipulateException : Inherits System.ArgumentException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
