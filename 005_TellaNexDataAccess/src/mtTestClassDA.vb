' Reads and writes the mtTestClass table through the DbBase handed to the constructor. Each SQL
' statement is built as text with String.Format, and row values are passed as named DbParameter
' objects. Insert, Update and Select(columns) filter every column name through IsContains, which
' checks it against DataBaseDefine.mtTestClass, so DataRow columns unknown to the table definition
' never reach the SQL. Update and Delete separate key from non-key columns and give key values
' parameters named @Key plus the column name. Dispose disposes the shared DbBase, so it belongs
' after the last query call.
Imports Smart.Common.DbManipulate
Imports TellaNex.Define ' 2005.02.14 追加
Imports System.Text

''' <summary>テストクラスマスタ Data Accessクラスです。</summary>
Public Class mtTestClassDA

    ''' <summary>クラスのメンバー名設定</summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtTestClassDA"

#Region " メンバー定義 "

    ''' <summary>DbBaseオブジェクト</summary>
    Private m_dbBase As DbBase


#End Region


#Region " デフォルトコンストラクタ "

    ''' <summary>デフォルトコンストラクタ</summary>
    ''' <param name="dbBase">DbBaseオブジェクト</param>
    Public Sub New(ByVal dbBase As DbBase)
        ' The DbBase is stored as given, with no check, and Dispose later disposes this same
        ' instance, so the caller hands over its lifetime to this object.
        m_dbBase = dbBase
    End Sub


#End Region

#Region " 共通Methode "

#Region " Select "

    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <returns>取得データセット(mtTestClass)</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim strSQL As StringBuilder

        Try

            ' The result table is looked up by the name mtTestClass in the returned DataSet; if
            ' the DataSet holds no table of that name, the lookup yields Nothing and Nothing is
            ' returned.
            strSQL = New StringBuilder

            ' 汎用クエリー文字列作成
            strSQL.Append(String.Format("SELECT * FROM {0}", "mtTestClass"))

            ' 取得テーブル設定
            dt = m_dbBase.GetDataSet(strSQL.ToString).Tables("mtTestClass")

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
    ''' データ取得
    ''' </summary>
    ''' <param name="columns">カラムの配列</param>
    ''' <returns>取得データセット(mtTestClass)</returns>
    ''' <history version="1.0.0">作成者：                                作成日：</history>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dt As DataTable = Nothing
        Dim strSQL As StringBuilder

        Try
            Dim column As String ' カラム名

            ' The builder starts with "SELECT ", and each requested name that passes IsContains is
            ' appended followed by ", ". Names not in the table definition are dropped silently
            ' rather than raising an error.
            strSQL = New StringBuilder("SELECT ")

            ' 汎用クエリー文字列作成
            For Each column In columns

                ' Matching is exact and case-sensitive, because IsContains uses Array.IndexOf with
                ' default string equality.
                If IsContains(column) = True Then

                    strSQL.Append(String.Format("{0}, ", column))

                End If

            Next

            If strSQL.ToString.EndsWith(", ") = True Then

                ' Only the comma is removed, keeping the space before FROM. Example: for {"A",
                ' "X", "B"} with X undefined, "SELECT A, B, " becomes "SELECT A, B ", and then
                ' "SELECT A, B FROM mtTestClass".
                strSQL.Remove(strSQL.Length - 2, 1)

            End If

            strSQL.Append(String.Format("FROM {0}", "mtTestClass"))

            ' 取得テーブル設定
            dt = m_dbBase.GetDataSet(strSQL.ToString).Tables("mtTestClass")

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

            ' Walks the row's own table columns in their order. Each column also defined for
            ' mtTestClass adds a name to the column list, a matching @name placeholder to the
            ' value list and a parameter holding the row's Current value, so the three stay
            ' aligned by position.
            For Each dataColumn In row.Table.Columns

                If IsContains(dataColumn.ColumnName) = True Then

                    columnNames.Append(String.Format("{0}, ", dataColumn.ColumnName))
                    columnValues.Append(String.Format("@{0}, ", dataColumn.ColumnName))

                    parameter = New DbParameter
                    parameter.ParameterName = String.Format("@{0}", dataColumn.ColumnName)
                    ' DBNull values are passed as they are, so every defined column is written
                    ' whether null or not, unlike in Update.
                    parameter.Value = row(dataColumn.ColumnName, DataRowVersion.Current)

                    parameters.Add(parameter)

                End If

            Next

            ' After the loop both lists end in ", ", and both lose those two characters. Example:
            ' for columns A and B plus an undefined Extra, the statement becomes "INSERT INTO
            ' mtTestClass (A, B) VALUES (@A, @B) ".
            If columnNames.ToString.EndsWith(", ") = True Then
                columnNames.Remove(columnNames.Length - 2, 2)
            End If

            If columnValues.ToString.EndsWith(", ") = True Then
                columnValues.Remove(columnValues.Length - 2, 2)
            End If

            strSQL = New StringBuilder

            ' INSERT～SQL文
            ' INSERT～SQLの作成
            strSQL.Append(String.Format("INSERT INTO {0} ", "mtTestClass"))
            ' The value returned by Execute becomes the method's result unchanged.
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
            ' Filled during the column loop from the row's own columns, so the WHERE terms follow
            ' the row table's column order and cover only the key columns the row actually has.
            primaryKeys = New ArrayList

            ' テーブル
            strSQL.Append(String.Format("UPDATE {0} SET ", "mtTestClass"))

            ' 非主キーセット
            For Each dataColumn In row.Table.Columns

                ' Each defined column goes one of two ways. A key column is held back for the
                ' WHERE clause. Any other column enters SET only when its value is not DBNull, so
                ' this method cannot set a column to NULL.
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

                    Else

                        primaryKeys.Add(dataColumn.ColumnName)

                    End If

                End If

            Next

            ' When no column qualified, the text is still "UPDATE mtTestClass SET ", and 0 is
            ' returned without executing anything, before the key check further down.
            If strSQL.ToString.EndsWith(" SET ") = True Then
                Return 0
            End If

            If strSQL.ToString.EndsWith(", ") = True Then

                ' Both trailing characters are removed because each WHERE fragment starts with its
                ' own space. Example with key Id, Name filled and Memo null: "UPDATE mtTestClass
                ' SET Name = @Name WHERE Id = @KeyId ".
                strSQL.Remove(strSQL.Length - 2, 2)

            End If


            ' プライマリーキー
            Dim i As Integer

            ' The first key opens " WHERE " and later keys add "AND ". Each fragment ends in a
            ' space, so keys K1 and K2 give " WHERE K1 = @KeyK1 AND K2 = @KeyK2 ". The @Key prefix
            ' keeps these names apart from the SET parameters named @column.
            For i = 0 To primaryKeys.Count - 1

                If i = 0 Then
                    strSQL.Append(String.Format(" WHERE {0} = @Key{0} ", primaryKeys(i)))
                Else
                    strSQL.Append(String.Format("AND {0} = @Key{0} ", primaryKeys(i)))
                End If

                ' パラメータセット + WHERE
                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", primaryKeys(i))
                ' Key values are read in the row version chosen by TableDataAccess.KeyVersion,
                ' while SET values use the Current version.
                parameter.Value = row(primaryKeys(i).ToString, TableDataAccess.KeyVersion(row))

                parameterList.Add(parameter)

            Next


            ' A row without any key column would yield an UPDATE with no WHERE clause, so it is
            ' refused here. The SQL is already built at this point but never executed.
            If primaryKeys.Count = 0 Then
                Throw New InvalidOperationException("The row holds no primary key column of mtTestClass.")
            End If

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
            sb.Append(String.Format("DELETE FROM {0} ", "mtTestClass"))

            ' Key names come from the table definition, not from the row, so the row must contain
            ' every key column; a missing one makes the DataRow indexer below throw
            ' ArgumentException.
            pk = DataBaseDefine.mtTestClass.GetKeyColumnNameArray()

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
                ' Values are read in the Current version, which ADO.NET does not provide for a row
                ' already marked Deleted, so the row passed in must not be in that state.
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

        ' Delegates entirely to DbBase with the fixed table name; the shape of the returned table
        ' is decided there.
        Return m_dbBase.GetTableSchema("mtTestClass")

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
            pks = DataBaseDefine.mtTestClass.GetKeyColumnNameArray

            ' Array.IndexOf returns -1 when the name is absent. Its default string comparison is
            ' ordinal and case-sensitive, so "id" and "ID" count as different names.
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

        ' Performs the same lookup as IsPrimaryKey, but against the full column list. The array is
        ' fetched again on each call, and Insert, Update and Select(columns) call this once per
        ' column.
        Try

            ' カラム名取得
            columns = DataBaseDefine.mtTestClass.GetColumnNameArray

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
            ' Disposes the DbBase passed to the constructor, so any other object sharing that
            ' instance can no longer use it. Exceptions from it are swallowed, so this method does
            ' not throw.
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception

            ' 例外は無視で続行
        End Try

    End Sub


#End Region

End Class
