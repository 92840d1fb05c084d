Partial Class SenctinPostHistoryEdit

#Region "メッセージ定義"

    ' 登録前の確認メッセージ（F11 登録終了 / F12 登録）。他の画面と同じく更新確認のメッセージを使う
    Private Const MSG_0015I As String = TellaNex.Define.MessageDefine.メッセージ_更新確認
    ''' <summary>
    ''' Both constants hold the same update-confirmation message, so the F11 and F12 prompts read
    ''' alike.
    ''' </summary>
    Private Const MSG_0003I As String = TellaNex.Define.MessageDefine.メッセージ_更新確認

#End Region

End Class
