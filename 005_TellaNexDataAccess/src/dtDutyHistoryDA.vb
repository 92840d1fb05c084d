''' <summary>
''' 職務経歴テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtDutyHistoryDA
    Inherits TableDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        MyBase.New(dbBase, TellaNex.Define.DataBaseDefine.dtDutyHistory.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtDutyHistory.GetColumnNameArray, TellaNex.Define.DataBaseDefine.dtDutyHistory.GetKeyColumnNameArray)
    End Sub

    ''' <summary>
    ''' 件数取得
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <param name="dutyHistoryID">職務経歴ID</param>
    ''' <returns>一致する行の件数</returns>
    Public Function SelectRows(ByVal examineeNo As Decimal, ByVal dutyHistoryID As Decimal) As Integer
        Return CountBy(TellaNex.Define.DataBaseDefine.dtDutyHistory.ColPhyExamineeNO, examineeNo, TellaNex.Define.DataBaseDefine.dtDutyHistory.ColPhyDutyHistoryID, dutyHistoryID)
    End Function

    ''' <summary>
    ''' 一覧検索（職務経歴）
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>取得データテーブル（各行の RowState 列は "Unchanged"）</returns>
    Public Function SelectList(ByVal examineeNo As Decimal) As DataTable
        Return SelectListBy(TellaNex.Define.DataBaseDefine.dtDutyHistory.ColPhyExamineeNO, examineeNo, TellaNex.Define.DataBaseDefine.dtDutyHistory.ColPhyStartDate)
    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer
        Return DeleteBy(TellaNex.Define.DataBaseDefine.dtDutyHistory.ColPhyExamineeNO, examineeNo)
    End Function

End Class
