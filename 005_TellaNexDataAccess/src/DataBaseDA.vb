' Wraps a DbBase for one configured database. Each constructor builds the DbBase from a type name
' and connection settings, hands it back through the ByRef parameter, and keeps the connection
' string it made. Connect with Disconnect, and BeginTransaction with CommitTransaction or
' RoolbackTransaction, must be called in matching pairs, because each call pushes or pops a flag
' recording whether that call really opened the connection or transaction. Only the pair that
' opened it closes it, so nested callers can share one DbBase. CreateTable runs a GO-separated
' script file and logs it, and the two Select functions query SQL Server metadata.
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
Imports Smart.Common.DbManipulate

''' <summary>
''' DataBase処理クラス
''' </summary>
''' <remarks></remarks>
Public Class DataBaseDA

#Region "変数定義"
    ''' <summary>接続文字列</summary>
    Private m_connectionString As String
    ''' <summary>データベース接続判定リスト</summary>
    Private m_IsConnection As ArrayList
    ''' <summary>トランザクション判定リスト</summary>
    Private m_IsTransaction As ArrayList
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef dbBase As DbBase)

        Dim appSetting As Smart.Common.ConfigurationSettings.ApplicationSetting = Nothing
        Dim dataBaseName As String
        Dim dataBaseType As DataBaseTypes = Nothing

        Try

            ' Settings come from the fixed name app.config under the data directory path, all from
            ' its DataBaseSettings section.
            Dim configpath As String = String.Format("{0}{1}" _
                                                     , TellaNex.Define.VariableDefine.g_rootDirDataDirPath _
                                                     , "app.config")

            appSetting = New Smart.Common.ConfigurationSettings.ApplicationSetting(configpath)
            '接続文字列取得
            appSetting.Open()
            Dim dbTypeString As String = appSetting.GetValue("DataBaseSettings", "DataBaseType")
            Dim serverName As String = appSetting.GetValue("DataBaseSettings", "ServerName")
            dataBaseName = appSetting.GetValue("DataBaseSettings", "DataBaseName")
            Dim userID As String = appSetting.GetValue("DataBaseSettings", "UserID")
            Dim password As String = appSetting.GetValue("DataBaseSettings", "Password")
            appSetting.Close()

            '文字列をDBタイプに変換
            Try
                ' An unrecognised or null type name is rethrown as an ArgumentException with a
                ' fixed message, since ArgumentNullException derives from ArgumentException; other
                ' failures pass through unchanged.
                dataBaseType = CType([Enum].Parse(GetType(DataBaseTypes), dbTypeString), DataBaseTypes)
            Catch ex As ArgumentException
                Throw New ArgumentException("設定されたデータベースの型が正しくありません")
            Catch ex As Exception
                Throw
            End Try

            ' The caller's DbBase variable is replaced by a new instance of the parsed type, and
            ' that instance builds the connection string, so it must be created first.
            dbBase = New DbBase(dataBaseType)
            m_connectionString = dbBase.MakeConnectionString(dataBaseName, serverName, userID, password)

            'ArrayList初期化
            m_IsConnection = New ArrayList
            m_IsTransaction = New ArrayList

        Catch ex As Exception
            Throw

        Finally
            ' The settings object is disposed even when reading or parsing fails.
            If appSetting IsNot Nothing Then
                appSetting.Dispose()
                appSetting = Nothing
            End If

            dataBaseType = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース接続ベース</param>
    ''' <param name="dbTypeString">データベースタイプ</param>
    ''' <param name="serverName">サーバー名</param>
    ''' <param name="dataBaseName">データベース名</param>
    ''' <param name="userID">ユーザーＩＤ</param>
    ''' <param name="password">パスワード</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef dbBase As DbBase _
                   , ByVal dbTypeString As String _
                   , ByVal serverName As String _
                   , ByVal dataBaseName As String _
                   , ByVal userID As String _
                   , ByVal password As String)

        Dim dbType As DataBaseTypes = Nothing

        Try
            '文字列をDBタイプに変換
            Try
                ' Same conversion as the settings-file constructor, but the values come from the
                ' arguments instead of app.config.
                dbType = CType([Enum].Parse(GetType(DataBaseTypes), dbTypeString), DataBaseTypes)
            Catch ex As ArgumentException
                Throw New ArgumentException("設定されたデータベースの型が正しくありません")
            Catch ex As Exception
                Throw
            End Try

            dbBase = New DbBase(dbType)
            m_connectionString = dbBase.MakeConnectionString(dataBaseName, serverName, userID, password)

            'ArrayList初期化
            m_IsConnection = New ArrayList
            m_IsTransaction = New ArrayList

        Catch ex As Exception
            Throw

        Finally
            dbType = Nothing
        End Try

    End Sub
#End Region
#Region "Connection"

    ''' <summary>
    ''' Connect
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub Connect(ByRef dbBase As DbBase)
        Try
            ' Pushes True only when this call opened a closed connection, and False for a null or
            ' already open DbBase. For example, an outer Connect opens and pushes True, then an
            ' inner Connect finds it open and pushes False.
            If dbBase IsNot Nothing AndAlso dbBase.ConnectionState = ConnectionState.Closed Then
                dbBase.Connect(m_connectionString)
                m_IsConnection.Add(True)
            Else
                m_IsConnection.Add(False)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Disconnect
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub Disconnect(ByRef dbBase As DbBase)
        ' Continuing the example, the inner Disconnect sees False on top, leaves the connection
        ' open and pops it; the outer Disconnect then sees True and closes. The top flag is read
        ' only while the connection is not closed, and the pop happens either way.
        Try
            '最後に接続判定リストの確認をする
            '接続判定がTrueならば切断する
            If dbBase IsNot Nothing AndAlso dbBase.ConnectionState <> ConnectionState.Closed AndAlso m_IsConnection(m_IsConnection.Count - 1).Equals(True) Then _
                dbBase.Disconnect()

            '接続判定リストから1つ削除
            If 0 < m_IsConnection.Count Then m_IsConnection.RemoveAt(m_IsConnection.Count - 1)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Transaction"

    ''' <summary>
    ''' BeginTransaction
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub BeginTransaction(ByRef dbBase As DbBase)
        ' Works like Connect: True means this call started the transaction. Commit and rollback
        ' act only when the top flag is True and a transaction is running, and they pop one flag
        ' in every case, so each BeginTransaction needs exactly one of them.
        If dbBase IsNot Nothing AndAlso dbBase.IsBeginningTransaction = False Then
            dbBase.BeginTransaction()
            m_IsTransaction.Add(True)
        Else
            m_IsTransaction.Add(False)
        End If
    End Sub

    ''' <summary>
    ''' CommitTransaction
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub CommitTransaction(ByRef dbBase As DbBase)
        '最後にトランザクション判定リストの確認をする
        If dbBase IsNot Nothing AndAlso _
           dbBase.IsBeginningTransaction = True AndAlso _
           m_IsTransaction(m_IsTransaction.Count - 1).Equals(True) Then _
            dbBase.CommitTransaction()

        'トランザクション判定リストから1つ削除
        m_IsTransaction.RemoveAt(m_IsTransaction.Count - 1)
    End Sub

    ''' <summary>
    ''' RoolbackTransaction
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub RoolbackTransaction(ByRef dbBase As DbBase)
        '最後にトランザクション判定リストの確認をする
        If dbBase IsNot Nothing AndAlso _
           dbBase.IsBeginningTransaction = True AndAlso _
           m_IsTransaction(m_IsTransaction.Count - 1).Equals(True) Then _
            dbBase.RoolbackTransaction()

        'トランザクション判定リストから1つ削除
        m_IsTransaction.RemoveAt(m_IsTransaction.Count - 1)
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' テーブル新規作成メソッド
    ''' </summary>
    ''' <param name="dbBase">データベース接続ベース</param>
    ''' <param name="sqlFilePath">DDL記載ファイルのパス</param>
    ''' <param name="logFilePath">ログ出力ファイルのパス</param>
    ''' <remarks></remarks>
    Public Sub CreateTable(ByRef dbBase As DbBase, ByVal sqlFilePath As String, ByVal logFilePath As String)

        Dim exeString As StringBuilder = Nothing
        Dim readString As String = Nothing
        Dim logString As String = Nothing
        Try
            ' Collects script lines into one batch and executes it each time a GO line is reached.
            exeString = New StringBuilder

            Using strmReader As New StreamReader(sqlFilePath)

                ' The log file is overwritten, not appended, and is written in Shift-JIS.
                Using strmWriter As New StreamWriter(logFilePath, False, System.Text.Encoding.GetEncoding("shift-jis"))

                    strmWriter.WriteLine("_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/")
                    strmWriter.WriteLine(String.Format("_/ {0} 実行                                     _/", Now.ToString("yyyy/MM/dd HH:mm:ss")))
                    strmWriter.WriteLine("_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/")

                    Do
                        readString = strmReader.ReadLine()

                        ' At end of file a leftover batch is flushed by acting as if a GO line was
                        ' read. The next pass finds the buffer empty and ends the loop, as it does
                        ' when only whitespace remains.
                        If readString Is Nothing Then
                            If exeString.ToString().Trim().Length = 0 Then Exit Do
                            readString = "GO"
                        End If

                        'GOで終わる行のときは実行してクリア
                        If readString.EndsWith("GO") Then
                            ' The GO line itself is neither executed nor logged, and an empty
                            ' buffer, as with two GO lines in a row, executes nothing.
                            Try
                                If 0 < exeString.Length Then
                                    dbBase.Execute(exeString.ToString())
                                    ' The created message is logged only for batches whose text
                                    ' starts with CREATE, so other statements get no status line.
                                    If exeString.ToString.StartsWith("CREATE") Then
                                        strmWriter.WriteLine(">>>>>>>>作成")
                                    End If
                                End If
                            Catch sqlEx As SqlException When sqlEx.Number = 2714
                                ' Error number 2714 is logged as already created and is not
                                ' rethrown, so the script goes on with the next batch.
                                If exeString.ToString.StartsWith("CREATE") Then
                                    strmWriter.WriteLine(">>>>>>>>既に作成済み")
                                End If
                            Catch ex As Exception
                                ' Any other error is logged and rethrown, which stops the script;
                                ' the Using blocks still close both files.
                                strmWriter.WriteLine(String.Format(">>>>>>>>エラー：{0}", ex.Message))
                                Throw
                            End Try
                            ' The buffer is cleared after a successful run and after error 2714
                            ' alike, so a batch never repeats.
                            exeString.Remove(0, exeString.Length)

                            'ログの書き込み
                        Else
                            ' Lines starting with a slash are copied to the log after an extra
                            ' blank line but are never added to the batch.
                            If readString.StartsWith("/") Then
                                strmWriter.WriteLine(vbCrLf)
                            End If
                            strmWriter.WriteLine(readString)

                            If Not readString.StartsWith("/") Then
                                ' Lines are appended with no separator, so "CREATE TABLE A ("
                                ' followed by "ID INT)" becomes "CREATE TABLE A (ID INT)"; any
                                ' spacing between lines must be in the lines themselves.
                                exeString.Append(readString)
                            End If
                        End If

                    Loop


                End Using

            End Using

        Catch ex As Exception
            Throw

        Finally
            logString = Nothing
            exeString = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' バージョン取得メソッド
    ''' </summary>
    ''' <param name="dbBase">データベース接続ベース</param>
    ''' <returns>データベース情報のデータテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectDBVersion(ByRef dbBase As DbBase) As DataTable
        Dim exeString As StringBuilder = Nothing

        Try

            exeString = New StringBuilder
            ' The single returned row holds product version, product level and edition, in that
            ' column order.
            exeString.Append("SELECT  SERVERPROPERTY('productversion'), SERVERPROPERTY('productlevel'), SERVERPROPERTY('edition')")

            ' Only the first table of the returned DataSet is passed back to the caller.
            SelectDBVersion = dbBase.GetDataSet(exeString.ToString(), 0, 1).Tables(0)

        Catch ex As Exception
            Throw

        Finally
            exeString = Nothing
        End Try

    End Function

    ''' <summary>
    ''' テーブルリスト取得メソッド
    ''' </summary>
    ''' <param name="dbBase">データベース接続ベース</param>
    ''' <returns>テーブル一覧のデータテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectTableList(ByRef dbBase As DbBase) As DataTable
        Dim exeString As StringBuilder = Nothing

        Try

            exeString = New StringBuilder

            exeString.Append("SELECT sysobjects.NAME ")
            exeString.Append("FROM sysobjects ")
            ' TYPE 'U' selects user tables from the SQL Server sysobjects catalog, keeping
            ' non-negative STATUS rows and returning one NAME column sorted by name.
            exeString.Append("WHERE sysobjects.TYPE ='U' AND sysobjects.STATUS >= 0 ORDER BY sysobjects.NAME")

            ' Any query error is rethrown unchanged to the caller.
            SelectTableList = dbBase.GetDataSet(exeString.ToString).Tables(0)

        Catch ex As Exception
            Throw

        Finally
            exeString = Nothing
        End Try

    End Function

#End Region

End Class
