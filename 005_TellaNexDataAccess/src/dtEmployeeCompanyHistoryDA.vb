''' <summary>
''' 社員職歴テーブルデータアクセスクラス
''' </summary>
''' <remarks>
''' テーブルの調査による定義
''' </remarks>
Public Class dtEmployeeCompanyHistoryDA
    Inherits TableDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        MyBase.New(dbBase, TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.TablePhysicalName, TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.GetColumnNameArray, TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.GetKeyColumnNameArray)
    End Sub

    ''' <summary>
    ''' 一覧検索（職歴）
    ''' </summary>
    ''' <param name="employeeID">ユーザID</param>
    ''' <returns>取得データテーブル（各行の RowState 列は "Unchanged"）</returns>
    Public Function SelectList(ByVal employeeID As Decimal) As DataTable
        Return SelectListBy(TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.ColPhyEmployeeID, employeeID, TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.ColPhyTiming)
    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="employeeID">ユーザID</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>コミットは行われない</remarks>
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer
        Return DeleteBy(TellaNex.Define.DataBaseDefine.dtEmployeeCompanyHistory.ColPhyEmployeeID, employeeID)
    End Function

End Class
