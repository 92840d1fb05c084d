' Wraps DataBaseDA calls for database-wide tasks: checking the server version, testing the
' connection, listing or counting tables and creating tables. Each instance method opens a
' connection through m_dbAccess, makes one data-access call and closes the connection in its
' Finally block, so no connection stays open between calls. The same m_dbBase handle is passed to
' the DataBaseDA constructor and to every Connect, query and Disconnect call. GetDataBaseVersion
' and IsConnected turn any failure into a return value, while the other methods rethrow. The
' shared MethodInvoke builds an object by type name through reflection and calls one of its
' methods.
Imports Smart.Common.DbManipulate

Imports TellaNex.DataAccess
Imports System.Reflection

Public Class DataBaseB

    ''' <summary>
    ''' Connection handle passed to the DataBaseDA constructor and to every Connect, query and
    ''' Disconnect call; this class never assigns it, so it stays at its default value of Nothing.
    ''' </summary>
    Private m_dbBase As DbBase
    ''' <summary>
    ''' Data-access object built by one of the constructors; every instance method uses it to
    ''' connect, run the query and disconnect.
    ''' </summary>
    Private m_dbAccess As DataBaseDA

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public sub new() 
    ' 機能           : コンストラクタ
    '-----------------------------------------------------------------------------------------
    Public Sub New()
        ' m_dbBase is still Nothing when it is passed here, and no connection settings are given,
        ' so DataBaseDA has to find its settings some other way.
        m_dbAccess = New DataBaseDA(m_dbBase)
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : Public Sub New(dbTypeString As String,serverName As String,dataBaseName As String,userID As String,password As String) 
    ' 機能           : コンストラクタ（データベース種類、サーバー名を入力する）
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Sub New(ByVal dbTypeString As String, ByVal serverName As String, ByVal dataBaseName As String, ByVal userID As String, ByVal password As String)
        m_dbAccess = New DataBaseDA(m_dbBase, dbTypeString, serverName, dataBaseName, userID, password)
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : Public Sub New(dbTypeString As String,serverName As String,userID As String,password As String) 
    ' 機能           : コンストラクタ（データベース種類、サーバー名を入力する）
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Sub New(ByVal dbTypeString As String, ByVal serverName As String, ByVal userID As String, ByVal password As String)
        ' Same as the five-argument constructor, but String.Empty is passed as the database name.
        m_dbAccess = New DataBaseDA(m_dbBase, dbTypeString, serverName, String.Empty, userID, password)
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetDataBaseVersion() as datatable
    ' 機能           : データベースのVersion値を取得する
    ' パラメータ     : 無し
    ' 戻り値         : データベースのVersion
    '-----------------------------------------------------------------------------------------
    Public Function GetDataBaseVersion() As DataTable

        ' Any exception, including a failed Connect, ends in a return of Nothing, so callers must
        ' test the result for Nothing rather than catch an error.
        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dbAccess.SelectDBVersion(m_dbBase)
        Catch ex As Exception
            Return Nothing
        Finally
            ' The Finally block runs after the return value has been computed, and it also runs
            ' when Connect itself threw.
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function IsConnected() as boolean
    ' 機能           : データベースの接続状態を取得する
    ' パラメータ     : 無し
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function IsConnected() As Boolean

        Try
            ' The connection is tested only by opening it and closing it again, with no query. The
            ' result is True exactly when Connect returns without throwing.
            m_dbAccess.Connect(m_dbBase)

            Return True
        Catch ex As Exception
            Return False
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetTableCount() as integer
    ' 機能           : テーブルの数を取得する
    ' パラメータ     : 無し
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetTableCount() As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' The whole table list is fetched and only its row count is kept; any error is
            ' rethrown after the Finally disconnect.
            Return m_dbAccess.SelectTableList(m_dbBase).Rows.Count()

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetTableList() as datatable
    ' 機能           : テーブルのリストを取得する
    ' パラメータ     : 無し
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetTableList() As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dbAccess.SelectTableList(m_dbBase)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : Public Sub CreateTable(filePath As String,logPath As String) 
    ' 機能           : データベース、テーブルの新規作成
    '-----------------------------------------------------------------------------------------
    Public Sub CreateTable(ByVal filePath As String, ByVal logPath As String)

        Try
            m_dbAccess.Connect(m_dbBase)

            ' The file path and log path are passed through unchanged; reading them is left to
            ' DataBaseDA.CreateTable.
            m_dbAccess.CreateTable(m_dbBase, filePath, logPath)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : Public Shared Function MethodInvoke(instanceString As String, methodString As String, methodArgs As Object(), methodArgsType As Type()) As Object
    ' 機能           : 実例を作成する
    ' パラメータ     : 実例名、メンソード名、メンソード引数
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Shared Function MethodInvoke(instanceString As String, methodString As String, methodArgs() As Object, methodArgsType() As System.Type) As Object

        Dim obj As Object
        Dim params() As Object
        Dim instance As Type
        Dim method As MethodInfo

        Try

            params = New Object() {}
            ' Type.GetType returns Nothing for a name it cannot resolve, and a type outside the
            ' calling assembly and mscorlib needs an assembly-qualified name; with Nothing,
            ' CreateInstance throws ArgumentNullException.
            instance = Type.GetType(instanceString)
            ' The empty params array selects a constructor that takes no arguments, so the target
            ' type must have one.
            obj = Activator.CreateInstance( _
                instance, _
                BindingFlags.CreateInstance, _
                Nothing, _
                params, _
                Nothing)
            ' When methodArgsType is Nothing, the lookup looks for an overload with no parameters;
            ' otherwise the parameter types must match exactly. If no public method matches,
            ' method is Nothing and the Invoke call throws NullReferenceException.
            If (methodArgsType Is Nothing) Then
                method = instance.GetMethod(methodString, New Type() {})
            Else
                method = instance.GetMethod(methodString, methodArgsType)
            End If

            ' Returns the invoked method's result, or Nothing for a Sub. An exception thrown
            ' inside the target method reaches the caller wrapped in a TargetInvocationException.
            Return method.Invoke( _
                obj, _
                BindingFlags.InvokeMethod, _
                Nothing, _
                methodArgs, _
                Nothing)

        Catch ex As Exception
            Throw
        Finally
            ' Only the local variables are cleared; the returned value is not affected.
            params = Nothing
            instance = Nothing
            obj = Nothing
            method = Nothing
        End Try
    End Function

End Class
