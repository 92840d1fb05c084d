''' <summary>
''' 受験者学歴テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtExamineeSchoolHistoryDA
    Inherits TableDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        MyBase.New(dbBase, TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.GetColumnNameArray, TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.GetKeyColumnNameArray)
    End Sub

    ''' <summary>
    ''' 一覧検索（学歴）
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>取得データテーブル（各行の RowState 列は "Unchanged"）</returns>
    Public Function SelectList(ByVal examineeNo As Decimal) As DataTable
        Return SelectListBy(TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.ColPhyExamineeNO, examineeNo, TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.ColPhyTiming)
    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="examineeNo">受験者受付番号</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer
        Return DeleteBy(TellaNex.Define.DataBaseDefine.dtExamineeSchoolHistory.ColPhyExamineeNO, examineeNo)
    End Function

End Class
