' Maps the table named by dtEmployeeDutyHistory to parameterized SQL: whole-table or chosen-column
' reads, single-row insert, update and delete driven by a DataRow, and a schema lookup. Column
' names from callers or from a row's DataTable pass through IsContains, which checks them against
' the definition's column list. Key handling relies on IsPrimaryKey and the definition's key list.
' Values travel only as named parameters, while table and known column names are written into the
' SQL text. All methods share the DbBase handed to the constructor, and Dispose releases it, so
' later calls would use an already disposed DbBase.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtEmployeeDutyHistoryDA

#Region "コンストラクタ"

    ''' <summary>
    ''' クラス名称
    ''' </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtEmployeeDutyHistoryDA"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    ''' <remarks>
    ''' データベース操作オブジェクトを引数には取る</remarks>
    Public Sub New(ByVal dbBase As DbBase)

        ' データベース操作オブジェクト
        m_dbBase = dbBase

    End Sub

#End Region

#Region "インターフェース実装"

    ''' <summary>
    ''' データ取得（全列）
    ''' </summary>
    ''' <returns>取得データテーブル</returns>
    ''' <remarks>取得データを DataTableオブジェクトに格納して返す</remarks>
    Public Function [Select]() As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As StringBuilder = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()
            ' Reads every column of every row, then looks the result table up in the DataSet by
            ' the table's own name rather than by index.
            sqlStatement.Append(String.Format("SELECT * FROM {0}", dtEmployeeDutyHistory.TableName))

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString).Tables(dtEmployeeDutyHistory.TableName)

            ' 結果返す
            [Select] = dataTable

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Finally block runs either way.
            Throw

        Finally

            ' オブジェクト破棄
            If Not dataTable Is Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ取得（列指定）
    ''' </summary>
    ''' <param name="columns">取得列名配列</param>
    ''' <returns>取得データテーブル</returns>
    ''' <remarks>取得データを DataTableオブジェクトに格納して返す</remarks>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As StringBuilder = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder("SELECT ")
            ' Caller names not found in the definition are dropped silently, so only known column
            ' names reach the SQL text.
            For Each column As String In columns
                If IsContains(column) Then
                    sqlStatement.Append(String.Format("{0}, ", column))
                End If
            Next
            If sqlStatement.ToString.EndsWith(", ") Then
                ' Only the comma is removed and the trailing space is kept to separate FROM: for
                ' {"A", "X", "B"} with X unknown, "SELECT A, B, " becomes "SELECT A, B " and then
                ' "SELECT A, B FROM" followed by the table name.
                sqlStatement.Remove(sqlStatement.Length - 2, 1)
            End If
            sqlStatement.Append(String.Format("FROM {0}", dtEmployeeDutyHistory.TableName))

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString).Tables(dtEmployeeDutyHistory.TableName)

            ' 結果返す
            [Select] = dataTable

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            If Not dataTable Is Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ挿入
    ''' </summary>
    ''' <param name="row">挿入データ行オブジェクト</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing
        Dim columnList As StringBuilder = Nothing
        Dim parameterList As StringBuilder = Nothing
        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            columnList = New StringBuilder()
            parameterList = New StringBuilder()
            parameterCollection = New DbParameterCollection()
            ' Columns are walked in the row's DataTable order, and each known column adds the same
            ' name to the column list, the placeholder list and the parameter collection, which
            ' keeps all three aligned.
            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    columnList.Append(String.Format("{0}, ", column.ColumnName))
                    parameterList.Append(String.Format("@{0}, ", column.ColumnName))
                    parameter = New DbParameter
                    parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The Current version is sent, and a null field goes through as DBNull; unlike
                    ' Update, no column is skipped for being null.
                    parameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                    parameterCollection.Add(parameter)
                End If
            Next
            If columnList.ToString.EndsWith(", ") Then
                ' Here both characters of the trailing ", " are cut; with known columns A and B
                ' the final text is INSERT INTO the table (A, B) VALUES (@A, @B).
                columnList.Remove(columnList.Length - 2, 2)
            End If
            If parameterList.ToString.EndsWith(", ") Then
                parameterList.Remove(parameterList.Length - 2, 2)
            End If
            sqlStatement = New StringBuilder
            sqlStatement.Append(String.Format("INSERT INTO {0} ", dtEmployeeDutyHistory.TableName))
            sqlStatement.Append(String.Format("({0}) VALUES ({1}) ", columnList.ToString, parameterList.ToString))

            ' 挿入実行
            Insert = m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            column = Nothing
            parameter = Nothing
            parameterCollection = Nothing
            columnList = Nothing
            parameterList = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ更新
    ''' </summary>
    ''' <param name="row">新しい内容を持つデータテーブル行オブジェクト</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing
        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing
        Dim keyColumnNames As ArrayList = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder
            parameterCollection = New DbParameterCollection
            ' The key list is copied into an ArrayList once and read again by the WHERE loop
            ' below.
            keyColumnNames = New ArrayList(dtEmployeeDutyHistory.GetKeyColumnNameArray)
            sqlStatement.Append(String.Format("UPDATE {0} SET ", dtEmployeeDutyHistory.TableName))
            ' Known non-key columns feed SET; key columns are skipped here, as WHERE takes
            ' them from the table definition. Columns outside the definition are
            ' ignored.
            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    If Not IsPrimaryKey(column.ColumnName) Then
                        ' Null fields stay out of SET, so the stored value of such a column is
                        ' left as it was.
                        If Not row.IsNull(column.ColumnName) Then
                            sqlStatement.Append(String.Format("{0} = @{0}, ", column.ColumnName))
                            parameter = New DbParameter
                            parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            parameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                            parameterCollection.Add(parameter)
                        End If
                    End If
                End If
            Next
            If sqlStatement.ToString.EndsWith(" SET ") Then
                ' When no known non-key column holds a value, nothing follows SET, and the method
                ' returns 0 without running any SQL; the Finally block still clears the locals.
                Return 0
            End If
            If sqlStatement.ToString.EndsWith(", ") Then
                ' The whole separator is removed, leaving no trailing space, which is why the
                ' WHERE text below starts with a space.
                sqlStatement.Remove(sqlStatement.Length - 2, 2)
            End If
            ' WHERE uses every key column from the table definition, in its order. The row
            ' must contain every key column, or row.Item throws.
            For i As Integer = 0 To keyColumnNames.Count - 1
                If (i = 0) Then
                    ' Key parameters use an @Key prefix so their names stay apart from the SET
                    ' parameters; with keys K1 and K2 this appends " WHERE K1 = @KeyK1 AND K2 =
                    ' @KeyK2 ".
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumnNames(i)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keyColumnNames(i)))
                End If
                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", keyColumnNames(i))
                ' TableDataAccess.KeyVersion picks the row version used for key values, while SET
                ' values always come from Current.
                parameter.value = row.Item(keyColumnNames(i).ToString, TableDataAccess.KeyVersion(row))
                parameterCollection.Add(parameter)
            Next

            ' 更新実行
            Update = m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            column = Nothing
            parameter = Nothing
            parameterCollection = Nothing
            sqlStatement = Nothing
            keyColumnNames = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ削除
    ''' </summary>
    ''' <param name="row">削除データテーブル行オブジェクト</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing
        Dim keyColumnNames() As String = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder
            parameterCollection = New DbParameterCollection
            sqlStatement.Append(String.Format("DELETE FROM {0} ", dtEmployeeDutyHistory.TableName))
            ' Key columns come from the definition, not from the row; the row must hold each one
            ' or row.Item throws, and an empty key list leaves the DELETE with no WHERE clause.
            keyColumnNames = dtEmployeeDutyHistory.GetKeyColumnNameArray
            For i = 0 To keyColumnNames.Length - 1
                If (i = 0) Then
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumnNames(i)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keyColumnNames(i)))
                End If
                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", keyColumnNames(i))
                ' Key values are read from the Current version, so the row must still have one; a
                ' row already marked deleted in its DataTable has none.
                parameter.value = row.Item(keyColumnNames(i).ToString, DataRowVersion.Current)
                parameterCollection.Add(parameter)
            Next

            ' 削除実行
            Delete = m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            parameter = Nothing
            parameterCollection = Nothing
            keyColumnNames = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' テーブルスキーマ情報取得
    ''' </summary>
    ''' <returns>テーブルスキーマ情報</returns>
    ''' <remarks>取得データを DataTableオブジェクトに格納して返す</remarks>
    Public Function GetTableSchema() As DataTable

        ' Delegates to DbBase with this table's name, and whatever DbBase returns is passed
        ' through as is.
        Return m_dbBase.GetTableSchema(dtEmployeeDutyHistory.TableName)

    End Function


#End Region

#Region "共有メソッド"

    ''' <summary>
    ''' キー列判定
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    ''' <remarks>列名がキー列のリストに含まれるかを判定する</remarks>
    Public Overloads Function IsPrimaryKey( _
            ByVal columnName As String) _
            As Boolean

        Dim keyColumnNames() As String = Nothing

        Try

            keyColumnNames = dtEmployeeDutyHistory.GetKeyColumnNameArray
            ' Array.IndexOf compares strings exactly, so a name that differs only in letter case
            ' is not treated as a key.
            IsPrimaryKey = (Array.IndexOf(keyColumnNames, columnName) > -1)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            keyColumnNames = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 列有無確認
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    ''' <remarks>列名がテーブル列のリストに含まれるかを判定する</remarks>
    Public Overloads Function IsContains( _
            ByVal columnName As String) _
            As Boolean

        Dim columnNames() As String = Nothing

        Try

            columnNames = dtEmployeeDutyHistory.GetColumnNameArray
            ' The match is exact and case-sensitive against the definition's column list; a name
            ' differing only in case counts as unknown and is left out of every statement built
            ' here.
            Return (Array.IndexOf(columnNames, columnName) > -1)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            columnNames = Nothing

        End Try

    End Function

#End Region

#Region "デストラクタ"

    ''' <summary>
    ''' オブジェクト破棄関数
    ''' </summary>
    ''' <remarks>
    ''' アンマネージリソースの解放処理を行う
    ''' </remarks>
    Public Sub Dispose()

        ' Disposing this object disposes the DbBase given to the constructor, so any other object
        ' built on the same DbBase loses it too; the empty Catch swallows any exception from that
        ' release.
        Try

            ' データベース操作オブジェクトの解放
            If Not m_dbBase Is Nothing Then
                m_dbBase.Dispose()
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "プロパティ"


#End Region

#Region "変数定義"

    ''' <summary>
    ''' データベース操作オブジェクト
    ''' </summary>
    Private m_dbBase As DbBase

#End Region

End Class
