''' <summary>
''' 実施試験テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtEnforcementTestDA
    Inherits TableDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        ' The enforcement-test table definition gives the table name, columns and keys used by the
        ' base class.
        MyBase.New(dbBase, TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEnforcementTest.GetColumnNameArray, TellaNex.Define.DataBaseDefine.dtEnforcementTest.GetKeyColumnNameArray)
    End Sub

    ''' <summary>
    ''' データ更新
    ''' </summary>
    ''' <remarks>全列がキー列で更新する列が無いため、更新しない</remarks>
    Public Overrides Function Update(ByVal row As DataRow) As Integer
        ' No statement is sent; callers always get 0 rows affected.
        Return 0
    End Function

    ''' <summary>
    ''' 件数取得
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="testID">試験ID</param>
    ''' <returns>一致する行の件数</returns>
    Public Function SelectRows(ByVal employTestID As Decimal, ByVal testID As Decimal) As Integer
        ' A count above zero means this test is already registered for the employment test.
        Return CountBy(TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID, employTestID, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyTestID, testID)
    End Function

    ''' <summary>
    ''' 一覧検索（実施試験。試験ID順）
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <returns>取得データテーブル（名称付き、各行の RowState 列は "Unchanged"）</returns>
    Public Function SelectList(ByVal employTestID As Decimal) As DataTable
        Dim sqlStatement As New System.Text.StringBuilder()
        ' テーブル名は FROM 句のテーブル名になる
        sqlStatement.Append(String.Format("SELECT {0}.*, {1}.{2}, '{3}' AS {4} ", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestName, DataRowState.Unchanged.ToString, "RowState"))
        ' マスタに無い行も残す（名称は NULL）
        sqlStatement.Append(String.Format("FROM {0} LEFT JOIN {1} ", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName))
        ' Rows are matched on the test ID. With a LEFT JOIN each enforcement row appears once for
        ' every matching master row, or once with a NULL name when no master row matches.
        sqlStatement.Append(String.Format("ON ({0}.{2} = {1}.{3}) ", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyTestID, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestID))
        sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1} ", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID))
        sqlStatement.Append(String.Format("ORDER BY {0}.{1}", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyTestID))
        ' The single parameter carries the same @ name as the WHERE placeholder.
        Return m_dbBase.GetDataSet(sqlStatement.ToString(), ParameterOf(TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID, employTestID)).Tables(0)
    End Function

    ''' <summary>
    ''' 実施試験候補の取得
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <returns>取得データテーブル（試験ID、名称）</returns>
    ''' <remarks>試験マスタのうち、指定の採用試験の実施試験に未登録のものを返す</remarks>
    Public Function SelectCandidate(ByVal employTestID As Decimal) As DataTable
        ' These are the candidates for adding. For example, master tests 1, 2 and 3 with 2 already
        ' registered return 1 and 3, in test ID order.
        Dim sqlStatement As New System.Text.StringBuilder()
        sqlStatement.Append(String.Format("SELECT {0}.{1}, {0}.{2} ", TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestID, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestName))
        sqlStatement.Append(String.Format("FROM {0} ", TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName))
        sqlStatement.Append(String.Format("WHERE {0}.{1} NOT IN ", TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestID))
        ' The employment test ID parameter is used only inside this subquery.
        sqlStatement.Append(String.Format("(SELECT {0}.{1} FROM {0} WHERE {0}.{2} = @{2}) ", TellaNex.Define.DataBaseDefine.dtEnforcementTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyTestID, TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID))
        sqlStatement.Append(String.Format("ORDER BY {0}.{1}", TellaNex.Define.DataBaseDefine.mtTest.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtTest.ColPhyTestID))
        Return m_dbBase.GetDataSet(sqlStatement.ToString(), ParameterOf(TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID, employTestID)).Tables(0)
    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal employTestID As Decimal) As Integer
        ' Every enforcement-test row of the employment test is removed.
        Return DeleteBy(TellaNex.Define.DataBaseDefine.dtEnforcementTest.ColPhyEmployTestID, employTestID)
    End Function

End Class
