' Reads and writes the mtTest table through the DbBase given to the constructor. Select, insert,
' update and delete all follow one pattern: SQL built as text, row values sent as named
' DbParameter objects, and column names filtered through IsContains against DataBaseDefine.mtTest.
' Update and Delete take the key columns from that definition, so a row passed in must contain all
' of them. Three further lookups serve name-based queries: a count of rows with a given TestName,
' the largest TestID, and the row for a TestName. Dispose disposes the shared DbBase and belongs
' after the last call.
Imports Smart.Common.DbManipulate
Imports TellaNex.Define ' 2005.02.14 追加
Imports System.Text

''' <summary>テストマスタ DataAccessクラス</summary>
Public Class mtTestDA

    ''' <summary>クラスのメンバー名設定</summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtTestDA"

#Region " メンバー定義 "

    ''' <summary>DbBaseオブジェクト</summary>
    Private m_dbBase As DbBase


#End Region


#Region " デフォルトコンストラクタ "

    ''' <summary>デフォルトコンストラクタ</summary>
    ''' <param name="dbBase">DbBaseオブジェクト</param>
    Public Sub New(ByVal dbBase As DbBase)
        ' Stored as given, with no check. Dispose later disposes this same instance, so its
        ' lifetime passes to this object.
        m_dbBase = dbBase
    End Sub


#End Region

#Region " 共通Methode "

#Region " Select "

    ''' <summary>
    ''' テストマスタデータ取得
    ''' </summary>
    ''' <returns>取得データセット(mtTest)</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim strSQL As StringBuilder

        Try

            ' The result table is found by the name mtTest in the returned DataSet; when the
            ' DataSet has no table of that name, Nothing is returned.
            strSQL = New StringBuilder

            ' 汎用クエリー文字列作成
            strSQL.Append(String.Format("SELECT * FROM {0}", "mtTest"))

            ' 取得テーブル設定
            dt = m_dbBase.GetDataSet(strSQL.ToString).Tables("mtTest")

            Return dt

        Catch ex As Exception

            ' 例外情報の引き継ぎ
            Throw

        Finally

            ' データテーブルの解放
            If dt IsNot Nothing Then

                ' データテーブルの解放
                dt.Dispose()
                dt = Nothing

            End If

            strSQL = Nothing

        End Try

    End Function

    ''' <summary>
    ''' テストマスタデータ取得
    ''' </summary>
    ''' <param name="columns">カラムの配列</param>
    ''' <returns>取得データセット(mtTest)</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dt As DataTable = Nothing
        Dim strSQL As StringBuilder

        Try
            Dim column As String ' カラム名

            ' Each requested name that passes IsContains is appended with a trailing ", ". Names
            ' absent from the mtTest definition are dropped without error, and the case-sensitive
            ' match means a name differing only in case is dropped too.
            strSQL = New StringBuilder("SELECT ")

            ' 汎用クエリー文字列作成
            For Each column In columns

                If IsContains(column) = True Then

                    strSQL.Append(String.Format("{0}, ", column))

                End If

            Next

            If strSQL.ToString.EndsWith(", ") = True Then

                ' Only the comma goes, and the space stays in front of FROM. Example: {"A", "B"}
                ' gives "SELECT A, B, ", then "SELECT A, B ", then "SELECT A, B FROM mtTest".
                strSQL.Remove(strSQL.Length - 2, 1)

            End If

            strSQL.Append(String.Format("FROM {0}", "mtTest"))

            ' 取得テーブル設定
            dt = m_dbBase.GetDataSet(strSQL.ToString).Tables("mtTest")

            Return dt

        Catch ex As Exception

            ' 例外情報の引き継ぎ
            Throw

        Finally

            ' データテーブルの解放
            If dt IsNot Nothing Then

                ' データテーブルの解放
                dt.Dispose()
                dt = Nothing

            End If

            strSQL = Nothing

        End Try

    End Function


#End Region

#Region " Insert "
    ''' <summary>
    ''' テストマスタ新規データ登録処理
    ''' </summary>
    ''' <param name="row">INSERTするデータDataRow</param>
    ''' <returns>更新結果</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim dataColumn As DataColumn = Nothing
        Dim columnNames As StringBuilder = Nothing
        Dim columnValues As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameters As DbParameterCollection = Nothing
        Dim strSQL As StringBuilder = Nothing

        Try

            columnNames = New StringBuilder
            columnValues = New StringBuilder
            parameters = New DbParameterCollection

            ' Columns are taken in the row table's order. For each defined column a name, an @name
            ' placeholder and a parameter with the Current value are added together, so the column
            ' list, value list and parameters line up by position.
            For Each dataColumn In row.Table.Columns

                If IsContains(dataColumn.ColumnName) = True Then

                    columnNames.Append(String.Format("{0}, ", dataColumn.ColumnName))
                    columnValues.Append(String.Format("@{0}, ", dataColumn.ColumnName))

                    parameter = New DbParameter
                    parameter.ParameterName = String.Format("@{0}", dataColumn.ColumnName)
                    ' DBNull is sent as is, so every defined column in the row is inserted,
                    ' including null ones.
                    parameter.Value = row(dataColumn.ColumnName, DataRowVersion.Current)

                    parameters.Add(parameter)

                End If

            Next

            ' Both lists lose their trailing ", ". Example: columns A and B give "INSERT INTO
            ' mtTest (A, B) VALUES (@A, @B) ".
            If columnNames.ToString.EndsWith(", ") = True Then
                columnNames.Remove(columnNames.Length - 2, 2)
            End If

            If columnValues.ToString.EndsWith(", ") = True Then
                columnValues.Remove(columnValues.Length - 2, 2)
            End If

            strSQL = New StringBuilder

            ' INSERT～SQL文
            ' INSERT～SQLの作成
            strSQL.Append(String.Format("INSERT INTO {0} ", "mtTest"))
            strSQL.Append(String.Format("({0}) VALUES ({1}) ", columnNames.ToString, columnValues.ToString))

            ' INSERT～ＳＱＬ実行
            Insert = m_dbBase.Execute(strSQL.ToString, parameters)

        Catch ex As Exception

            ' スローされた例外をさらにスロー
            Throw

        Finally

            ' INSERT～SQL文用パラメータのクリア
            parameter = Nothing
            parameters = Nothing
            dataColumn = Nothing
            columnNames = Nothing
            columnValues = Nothing
            strSQL = Nothing

        End Try

    End Function


#End Region

#Region " Update "

    ''' <summary>テストマスタデータ更新処理</summary>
    ''' <param name="row">更新するデータRow</param>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim dataColumn As DataColumn = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterList As DbParameterCollection = Nothing
        Dim primaryKeys As ArrayList = Nothing
        Dim strSQL As StringBuilder

        Try

            ' 初期処理
            strSQL = New StringBuilder
            parameterList = New DbParameterCollection
            ' Unlike the mtTestClass version, the key list comes from DataBaseDefine.mtTest rather
            ' than from the row. Every defined key column must therefore exist in the row's table,
            ' or the DataRow indexer in the WHERE loop throws ArgumentException.
            primaryKeys = New ArrayList(DataBaseDefine.mtTest.GetKeyColumnNameArray)

            ' テーブル
            strSQL.Append(String.Format("UPDATE {0} SET ", "mtTest"))

            ' 非主キーセット
            For Each dataColumn In row.Table.Columns

                If IsContains(dataColumn.ColumnName) = True Then

                    ' Primary Keyか
                    If IsPrimaryKey(dataColumn.ColumnName) = False Then

                        ' データ有りカラムのみUPDATE対象（全て）
                        If row.IsNull(dataColumn.ColumnName) = False Then

                            strSQL.Append(String.Format("{0} = @{0}, ", dataColumn.ColumnName))

                            ' パラメータセット
                            parameter = New DbParameter
                            parameter.ParameterName = String.Format("@{0}", dataColumn.ColumnName)
                            parameter.Value = row(dataColumn.ColumnName, DataRowVersion.Current)

                            parameterList.Add(parameter)

                        End If

                    End If

                End If

            Next

            ' If every non-key column was null or undefined, the text is still "UPDATE mtTest SET
            ' ", and 0 is returned without any statement being executed.
            If strSQL.ToString.EndsWith(" SET ") = True Then
                Return 0
            End If

            If strSQL.ToString.EndsWith(", ") = True Then

                ' Both characters are removed because the WHERE fragment brings its own leading
                ' space. Example with key TestID and TestName filled: "UPDATE mtTest SET TestName
                ' = @TestName WHERE TestID = @KeyTestID ".
                strSQL.Remove(strSQL.Length - 2, 2)

            End If


            ' プライマリーキー
            Dim i As Integer

            For i = 0 To primaryKeys.Count - 1

                If i = 0 Then
                    ' Key parameters use the Key prefix, so column X is matched through @KeyX.
                    ' The terms follow the table definition's key order.
                    strSQL.Append(String.Format(" WHERE {0} = @Key{0} ", primaryKeys(i)))
                Else
                    ' Later terms join with "AND "; the previous fragment already ends in a space,
                    ' so keys K1 and K2 give " WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
                    strSQL.Append(String.Format("AND {0} = @Key{0} ", primaryKeys(i)))
                End If

                ' パラメータセット + WHERE
                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", primaryKeys(i))
                ' The key is read in the version chosen by TableDataAccess.KeyVersion, while SET
                ' values above use the Current version.
                parameter.Value = row(primaryKeys(i).ToString, TableDataAccess.KeyVersion(row))

                parameterList.Add(parameter)

            Next


            ' UPDATE結果を返却
            Update = m_dbBase.Execute(strSQL.ToString, parameterList)

        Catch ex As Exception

            ' 例外発生時は例外情報を引き継ぎスロー
            Throw

        Finally

            ' 後始末
            dataColumn = Nothing
            parameter = Nothing
            parameterList = Nothing
            strSQL = Nothing
            primaryKeys = Nothing

        End Try

    End Function


#End Region

#Region " Delete "

    ''' <summary>テストマスタデータ削除処理</summary>
    ''' <param name="row">削除データ</param>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim pk As String()
        Dim parameter As DbParameter = Nothing
        Dim parameterList As DbParameterCollection = Nothing
        Dim sb As StringBuilder

        Try

            ' 初期処理
            sb = New StringBuilder
            parameterList = New DbParameterCollection

            ' テーブル
            sb.Append(String.Format("DELETE FROM {0} ", "mtTest"))

            ' The keys come from the definition, so the row must hold each key column, or the
            ' indexer below throws ArgumentException.
            pk = DataBaseDefine.mtTest.GetKeyColumnNameArray()

            ' プライマリーキー
            Dim i As Integer

            For i = 0 To pk.Length - 1

                If i = 0 Then
                    sb.Append(String.Format(" WHERE {0} = @Key{0} ", pk(i)))
                Else
                    sb.Append(String.Format("AND {0} = @Key{0} ", pk(i)))
                End If

                ' パラメータセット + WHERE
                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", pk(i))
                ' The Current version is read, and ADO.NET provides none for a row already marked
                ' Deleted, so the row must be passed before it is deleted.
                parameter.Value = row(pk(i).ToString, DataRowVersion.Current)

                parameterList.Add(parameter)

            Next


            ' DELETE結果を返却
            Delete = m_dbBase.Execute(sb.ToString, parameterList)

        Catch ex As Exception

            ' 例外発生時は例外情報を引き継ぎスロー
            Throw

        Finally

            ' 後始末
            parameter = Nothing
            parameterList = Nothing
            pk = Nothing
            sb = Nothing

        End Try

    End Function


#End Region


#Region " スキーマの取得 "

    ''' <summary>
    ''' テストマスタスキーマの取得
    ''' </summary>
    ''' <returns>テストマスタスキーマのデータテーブル</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function GetTableSchema() As DataTable

        ' Delegates to DbBase with the fixed table name; the returned table's shape is decided
        ' there.
        Return m_dbBase.GetTableSchema("mtTest")

    End Function


#End Region


#Region " テーブルのスキーマより キーのカラム名であるか調べる "

    ''' <summary>キー項目 判断処理</summary>
    ''' <param name="columnName">キー項目であるか調べるカラム名</param>
    ''' <returns>キー項目である場合True</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim pks() As String = Nothing

        Try

            '  キー項目のカラム情報を取得する
            pks = DataBaseDefine.mtTest.GetKeyColumnNameArray

            ' Array.IndexOf gives -1 for an absent name and compares strings ordinally and
            ' case-sensitively, so only the exact spelling from the definition is recognised as a
            ' key.
            Return 0 <= Array.IndexOf(pks, columnName)

        Catch ex As Exception

            ' 例外情報の引き継ぎ
            Throw

        Finally

            pks = Nothing

        End Try

    End Function


#End Region

#Region " テーブルのスキーマよりカラム名を調べる "

    ''' <summary>指定したカラム名が存在するか調べる処理</summary>
    ''' <param name="columnName">調べるカラム名</param>
    ''' <returns>指定したカラム名である場合True</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columns() As String = Nothing

        ' The column array is fetched again on each call, and Insert, Update and Select(columns)
        ' call this once per column.
        Try

            ' カラム名取得
            columns = DataBaseDefine.mtTest.GetColumnNameArray

            ' 指定のカラム名が含まれるかチェック
            Return 0 <= Array.IndexOf(columns, columnName)

        Catch ex As Exception

            ' 例外情報の引き継ぎ
            Throw

        Finally

            columns = Nothing

        End Try

    End Function


#End Region


#End Region

#Region " 後始末 "

    ''' <summary>後始末</summary>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Sub Dispose()

        ' 後始末
        Try
            ' Disposes the DbBase from the constructor, which also ends its use by any other
            ' holder. Exceptions are swallowed, so this method does not throw.
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception

            ' 例外は無視で続行
        End Try

    End Sub


#End Region


#Region " その他Method "

#Region " Select テスト 登録件数およびマスタ登録件数を取得 "

    ''' <summary>テスト 登録件数およびマスタ登録件数取得処理</summary>
    ''' <param name="testName">テスト名</param>
    ''' <returns>件数</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function SelectRows(ByVal testName As String) As Integer

        Dim parameter As DbParameter
        Dim parameters As DbParameterCollection
        Dim rowsCount As Integer = 0    ' 件数格納変数
        Dim sb As StringBuilder

        Try

            ' SQL文の作成
            sb = New StringBuilder
            ' Counts mtTest rows whose TestName equals the argument. COUNT(TestID) skips rows
            ' whose TestID is null, so three matching rows, one with a null TestID, give 2.
            sb.Append(String.Format("SELECT COUNT({0}) ", "TestID"))
            sb.Append(String.Format("FROM {0} ", "mtTest"))
            sb.Append(String.Format("WHERE {0} = @{0}", "TestName"))

            ' パラメータ生成
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "TestName")
            ' The name is sent as the @TestName parameter rather than written into the SQL text.
            parameter.Value = testName


            ' パラメータコレクション生成
            parameters = New DbParameterCollection
            parameters.Add(parameter)


            ' データ取得
            rowsCount = CType(m_dbBase.GetScalar(sb.ToString, parameters), Integer)

            Return rowsCount

        Catch ex As Exception
            ' 例外情報の引き継ぎ
            Throw
        Finally

            parameters = Nothing
            parameter = Nothing
            sb = Nothing

        End Try

    End Function


#End Region

#Region " Selectテストコードの最大値を取得 "

    ''' <summary>テスト 最大コード取得処理</summary>
    ''' <returns>最大コード</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function SelectMaxID() As Decimal

        Dim strSQL As StringBuilder
        ' Starts at -1, but is replaced by the GetScalar result before any use.
        Dim oRes As Object = -1

        Try

            strSQL = New StringBuilder

            ' SQL文の作成
            strSQL.Append(String.Format("SELECT MAX({0}) ", "TestID"))
            strSQL.Append(String.Format("FROM {0}", "mtTest"))

            ' データの取得
            oRes = m_dbBase.GetScalar(strSQL.ToString)

            ' MAX over an empty table yields SQL NULL, read back as DBNull.Value, which CType
            ' cannot convert to Decimal. It is mapped to 0, so an empty table and a largest TestID
            ' of 0 both return 0.
            If oRes.Equals(DBNull.Value) Then

                oRes = 0 ' データ無しの時は0を返却するように強制変更

            End If

            Return CType(oRes, Decimal)

        Catch ex As Exception
            ' 例外情報の引き継ぎ
            Throw
        Finally

            strSQL = Nothing

        End Try

    End Function


#End Region

#Region " Selectテストコードを取得 "

    ''' <summary>テストコード取得処理</summary>
    ''' <param name="testName">テスト名</param>
    ''' <returns>データ行</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function SelectInfo(ByVal testName As String) As DataRow
        Dim dt As DataTable = Nothing
        SelectInfo = Nothing
        Dim parameter As DbParameter
        Dim parameters As DbParameterCollection
        Dim strSQL As StringBuilder

        Try

            ' SQL文の作成
            strSQL = New StringBuilder
            strSQL.Append(String.Format("SELECT * FROM {0} ", "mtTest"))
            strSQL.Append(String.Format("WHERE {0} = @{0}", "TestName"))

            ' パラメータ生成
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "TestName")
            ' The name is bound as the @TestName parameter and not placed in the SQL text.
            parameter.Value = testName


            ' パラメータコレクション生成
            parameters = New DbParameterCollection
            parameters.Add(parameter)


            ' データ取得

            dt = m_dbBase.GetDataSet(strSQL.ToString, 0, 1, parameters).Tables("mtTest")

            ' Only the first row is used. The query has no ORDER BY, so when several rows share
            ' the TestName, which one comes first is up to the database.
            If 0 < dt.Rows.Count Then

                SelectInfo = dt.Rows(0)

            Else

                ' When nothing matches, NewRow gives a detached row with the mtTest schema and
                ' column defaults instead of Nothing, so a caller tells the cases apart by
                ' RowState being Detached.
                SelectInfo = dt.NewRow()

            End If

            Return SelectInfo

        Catch ex As Exception
            ' 例外情報の引き継ぎ
            Throw
        Finally

            ' データテーブルの解放
            If dt IsNot Nothing Then

                ' データテーブルの解放
                dt.Dispose()

            End If

            ' The DataTable is disposed in both branches, but the returned DataRow still holds its
            ' values and its Table reference.
            dt = Nothing
            parameters = Nothing
            parameter = Nothing
            strSQL = Nothing

        End Try

    End Function


#End Region

#End Region


End Class
