''' <summary>
''' 受験者資格テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtExamineeQualificationDA
    Inherits TableDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        ' Hands the base class this table's physical name, its full column list and its key column
        ' list. CountBy and DeleteBy below are given only column names and values.
        MyBase.New(dbBase, TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtExamineeQualification.GetColumnNameArray, TellaNex.Define.DataBaseDefine.dtExamineeQualification.GetKeyColumnNameArray)
    End Sub

    ''' <summary>
    ''' 件数取得
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <param name="qualificationID">資格ID</param>
    ''' <returns>一致する行の件数</returns>
    Public Function SelectRows(ByVal examineeNo As Decimal, ByVal qualificationID As Decimal) As Integer
        ' Both column/value pairs are conditions, so the count is for one examinee and one
        ' qualification together; 0 means the examinee has no row for that qualification.
        Return CountBy(TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO, examineeNo, TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyQualificationID, qualificationID)
    End Function

    ''' <summary>
    ''' 一覧検索（資格）
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>取得データテーブル（名称付き、各行の RowState 列は "Unchanged"）</returns>
    Public Function SelectList(ByVal examineeNo As Decimal) As DataTable
        ' Built by hand instead of through SelectListBy because the result also needs the
        ' qualification name from the master table. The literal RowState column makes these rows
        ' look like those of the other SelectList methods.
        Dim sqlStatement As New System.Text.StringBuilder()
        ' テーブル名は FROM 句のテーブル名になる
        sqlStatement.Append(String.Format("SELECT {0}.*, {1}.{2}, '{3}' AS {4} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.ColPhyQualificationName, DataRowState.Unchanged.ToString, "RowState"))
        ' マスタに無い行も残す（名称は NULL）
        sqlStatement.Append(String.Format("FROM {0} LEFT JOIN {1} ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName))
        ' Joins on the qualification ID column of each table; the names of both columns come from
        ' their own table definitions.
        sqlStatement.Append(String.Format("ON ({0}.{2} = {1}.{3}) ", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.mtQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyQualificationID, TellaNex.Define.DataBaseDefine.mtQualification.ColPhyQualificationID))
        ' The examinee number goes in as a parameter, not as SQL text; the placeholder is "@" plus
        ' the column name, which must equal the name ParameterOf is given on the next line. There
        ' is no ORDER BY, so row order is left to the database.
        sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1}", TellaNex.Define.DataBaseDefine.dtExamineeQualification.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO))
        ' The statement is a single SELECT, so only the first table of the returned DataSet holds
        ' its rows.
        Return m_dbBase.GetDataSet(sqlStatement.ToString(), ParameterOf(TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO, examineeNo)).Tables(0)
    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer
        ' Removes every qualification row of the examinee at once. Whether the deletion persists
        ' depends on the caller's transaction.
        Return DeleteBy(TellaNex.Define.DataBaseDefine.dtExamineeQualification.ColPhyExamineeNO, examineeNo)
    End Function

End Class
