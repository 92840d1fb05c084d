''' <summary>
''' Holds user-facing message texts as string constants named by situation: end of records,
''' confirmations, completions, actions blocked while a new record is being created, and selection
''' prompts. Some situations share identical text.
''' </summary>
Public Class MessageDefine

    Public Const メッセージ_先頭のレコード到達 As String = ""
    Public Const メッセージ_後尾のレコード到達 As String = ""
	Public Const メッセージ_更新確認 As String = ""
    Public Const メッセージ_削除確認 As String = "削除しますか？"

	Public Const メッセージ_終了確認 As String = "終了しますか？"	

	Public Const メッセージ_登録完了 As String = "完了しました"
    Public Const メッセージ_更新完了 As String = "完了しました"
    Public Const メッセージ_削除完了 As String = ""
    Public Const メッセージ_取込完了 As String = "取り込みが完了しました"

	Public Const メッセージ_新規モードで一括更新 As String = "新規作成中は一括更新できません"
	Public Const メッセージ_新規モードで帳票出力 As String = "新規作成中は出力できません"

	Public Const メッセージ_更新対象無し As String = "更新対象を指定してください"
    Public Const メッセージ_指定数１件 As String = "1件指定してください"
	
End Class
