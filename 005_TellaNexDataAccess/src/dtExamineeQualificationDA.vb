''' <summary>
''' 受験者資格テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtExamineeQualificationDA

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    ''' <remarks>
    ''' データベース操作オブジェクトを引数には取る</remarks>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)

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
        Dim sqlStatement As System.Text.StringBuilder = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New System.Text.StringBuilder()
            sqlStatement.Append(String.Format("SELECT * FROM {0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString).Tables(TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName)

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
    ''' データ取得（列指定）
    ''' </summary>
    ''' <param name="columns">取得列名配列</param>
    ''' <returns>取得データテーブル</returns>
    ''' <remarks>取得データを DataTableオブジェクトに格納して返す</remarks>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As System.Text.StringBuilder = Nothing

        Try

            ' SQL文の構築（テーブルに無い列名は除く）
            sqlStatement = New System.Text.StringBuilder("SELECT ")
            For Each column As String In columns
                If IsContains(column) Then
                    sqlStatement.Append(String.Format("{0}, ", column))
                End If
            Next
            ' 末尾のカンマのみ除き、空白は FROM の前の区切りとして残す
            If sqlStatement.ToString.EndsWith(", ") Then
                sqlStatement.Remove(sqlStatement.Length - 2, 1)
            End If
            sqlStatement.Append(String.Format("FROM {0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString).Tables(TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName)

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
        Dim columnList As System.Text.StringBuilder = Nothing
        Dim parameterList As System.Text.StringBuilder = Nothing
        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim parameterCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        Try

            ' SQL文の構築（テーブルに無い列は書き込まない）
            columnList = New System.Text.StringBuilder()
            parameterList = New System.Text.StringBuilder()
            parameterCollection = New Smart.Common.DbManipulate.DbParameterCollection()
            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    columnList.Append(String.Format("{0}, ", column.ColumnName))
                    parameterList.Append(String.Format("@{0}, ", column.ColumnName))
                    parameter = New Smart.Common.DbManipulate.DbParameter
                    parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    parameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                    parameterCollection.Add(parameter)
                End If
            Next
            If columnList.ToString.EndsWith(", ") Then
                columnList.Remove(columnList.Length - 2, 2)
            End If
            If parameterList.ToString.EndsWith(", ") Then
                parameterList.Remove(parameterList.Length - 2, 2)
            End If
            sqlStatement = New System.Text.StringBuilder
            sqlStatement.Append(String.Format("INSERT INTO {0} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))
            sqlStatement.Append(String.Format("({0}) VALUES ({1}) ", columnList.ToString, parameterList.ToString))

            ' 挿入実行
            Insert = m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            If Not column Is Nothing Then
                column.Dispose()
                column = Nothing
            End If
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
        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim parameterCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim keyColumnNames As ArrayList = Nothing

        Try

            ' SQL文の構築（キー列以外の値のある列を SET、キー列を WHERE に置く）
            sqlStatement = New System.Text.StringBuilder
            parameterCollection = New Smart.Common.DbManipulate.DbParameterCollection
            keyColumnNames = New ArrayList
            sqlStatement.Append(String.Format("UPDATE {0} SET ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))
            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    If Not IsPrimaryKey(column.ColumnName) Then
                        If Not row.IsNull(column.ColumnName) Then
                            sqlStatement.Append(String.Format("{0} = @{0}, ", column.ColumnName))
                            parameter = New Smart.Common.DbManipulate.DbParameter
                            parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            parameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                            parameterCollection.Add(parameter)
                        End If
                    Else
                        keyColumnNames.Add(column.ColumnName)
                    End If
                End If
            Next
            If sqlStatement.ToString.EndsWith(", ") Then
                sqlStatement.Remove(sqlStatement.Length - 2, 2)
            End If
            For i As Integer = 0 To keyColumnNames.Count - 1
                If (i = 0) Then
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumnNames(i)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keyColumnNames(i)))
                End If
                parameter = New Smart.Common.DbManipulate.DbParameter
                parameter.ParameterName = String.Format("@Key{0}", keyColumnNames(i))
                parameter.value = row.Item(keyColumnNames(i).ToString, DataRowVersion.Current)
                parameterCollection.Add(parameter)
            Next

            ' 更新実行
            Update = m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            If Not column Is Nothing Then
                column.Dispose()
                column = Nothing
            End If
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

        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim parameterCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim keyColumnNames() As String = Nothing

        Try

            ' SQL文の構築（キー列はテーブル定義から取る）
            sqlStatement = New System.Text.StringBuilder
            parameterCollection = New Smart.Common.DbManipulate.DbParameterCollection
            sqlStatement.Append(String.Format("DELETE FROM {0} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))
            keyColumnNames = TellaNex.Define.DataBaseDefine.dtExamineeQualification.GetKeyColumnNameArray
            For i As Integer = 0 To keyColumnNames.Length - 1
                If (i = 0) Then
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumnNames(i)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keyColumnNames(i)))
                End If
                parameter = New Smart.Common.DbManipulate.DbParameter
                parameter.ParameterName = String.Format("@Key{0}", keyColumnNames(i))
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

        Return m_dbBase.GetTableSchema(TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName)

    End Function

    ''' <summary>
    ''' 該当件数の取得（資格）
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <param name="qualificationID">資格ID</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function SelectRows(ByVal examineeNo As Decimal, ByVal qualificationID As Decimal) As Integer

        Dim retValue As Integer = 0
        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim paramCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New System.Text.StringBuilder()
            sqlStatement.Append(String.Format("SELECT COUNT({0}) ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO))
            sqlStatement.Append(String.Format("FROM {0} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))
            sqlStatement.Append(String.Format("WHERE {0} = @{0} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO))
            sqlStatement.Append(String.Format("AND {0} = @{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyQualificationID))

            paramCollection = New Smart.Common.DbManipulate.DbParameterCollection
            ' 受験者受付番号
            parameter = New Smart.Common.DbManipulate.DbParameter
            parameter.ParameterName = String.Format("@{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO)
            parameter.value = examineeNo
            paramCollection.Add(parameter)

            ' 資格ID
            parameter = New Smart.Common.DbManipulate.DbParameter
            parameter.ParameterName = String.Format("@{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyQualificationID)
            parameter.value = qualificationID
            paramCollection.Add(parameter)

            ' データ取得実行
            retValue = CInt(m_dbBase.GetScalar(sqlStatement.ToString(), paramCollection))

            ' 件数返す
            Return retValue

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            paramCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 一覧検索（資格）
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>取得データテーブル（各行の RowState 列は "Unchanged"）</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal examineeNo As Decimal) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim paramCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        Try

            ' SQL文の構築（テーブル名は FROM 句のテーブル名になる）
            sqlStatement = New System.Text.StringBuilder()
            sqlStatement.Append(String.Format("SELECT {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                              TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, _
                                              TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName, _
                                              TellaNex.Define.DataBaseDefine.mtQualification.ColPhyQualificationName, _
                                              DataRowState.Unchanged.ToString, "RowState"))
            ' マスタに無い行も残す（名称は NULL）
            sqlStatement.Append(String.Format("FROM {0} LEFT JOIN {1} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName))
            sqlStatement.Append(String.Format("ON ({0}.{2} = {1}.{3}) ", _
                                              TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName, _
                                              TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyQualificationID, TellaNex.Define.DataBaseDefine.mtQualification.ColPhyQualificationID))
            sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO))

            paramCollection = New Smart.Common.DbManipulate.DbParameterCollection
            ' 受験者受付番号
            parameter = New Smart.Common.DbManipulate.DbParameter
            parameter.ParameterName = String.Format("@{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO)
            parameter.value = examineeNo
            paramCollection.Add(parameter)

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString(), paramCollection).Tables(0)

            ' 結果返す
            Return dataTable

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            If Not dataTable Is Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If

            paramCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer

        Dim sqlStatement As System.Text.StringBuilder = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim paramCollection As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New System.Text.StringBuilder()
            sqlStatement.Append(String.Format("DELETE FROM {0} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName))
            sqlStatement.Append(String.Format("WHERE {0} = @{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO))

            paramCollection = New Smart.Common.DbManipulate.DbParameterCollection
            ' 受験者受付番号
            parameter = New Smart.Common.DbManipulate.DbParameter
            parameter.ParameterName = String.Format("@{0}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO)
            parameter.value = examineeNo
            paramCollection.Add(parameter)

            ' 削除実行
            DeleteInfo = m_dbBase.Execute(sqlStatement.ToString(), paramCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            parameter = Nothing
            paramCollection = Nothing
            sqlStatement = Nothing

        End Try

    End Function

#End Region

#Region "共有メソッド"

    ''' <summary>
    ''' キー列判定
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    ''' <remarks>列名がキー列のリストに含まれるかを判定する</remarks>
    Private Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Return (Array.IndexOf(TellaNex.Define.DataBaseDefine.dtExamineeQualification.GetKeyColumnNameArray, columnName) > -1)

    End Function

    ''' <summary>
    ''' 列有無確認
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    ''' <remarks>列名がテーブル列のリストに含まれるかを判定する</remarks>
    Private Function IsContains(ByVal columnName As String) As Boolean

        Return (Array.IndexOf(TellaNex.Define.DataBaseDefine.dtExamineeQualification.GetColumnNameArray, columnName) > -1)

    End Function

#End Region

#Region "変数定義"

    ''' <summary>
    ''' データベース操作オブジェクト
    ''' </summary>
    Private m_dbBase As Smart.Common.DbManipulate.DbBase

#End Region

End Class
