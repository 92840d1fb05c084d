Imports TellaNex.Business
Imports TellaNex.Common.Exceptions
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' パスワード変更画面
''' </summary>
''' <remarks>メニューのF8から呼ばれ、ログイン中の操作者のパスワードを変更します。</remarks>
Public Class PasswordChange

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">ログイン情報</param>
    Public Sub New(ByVal loginInfo As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.m_loginInfo = Classes.DecryptLoginInfo(loginInfo)

    End Sub
#End Region

#Region "イベント制御"
    ''' <summary>
    ''' ロード処理
    ''' </summary>
    Private Sub PasswordChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Load only sets the tooltips. Unlike the operator screen, nothing is read from the
            ' database until F11.
            SetToolTip()                        'ツールチップを設定
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 項目入力中の処理
    ''' </summary>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            btnEsc.Enter, btnF1.Enter, btnF11.Enter, txtNowPassword.Enter, txtNewPassword.Enter, txtConfirmPassword.Enter
        ' The status strip mirrors the focused control's tooltip, so the texts set in SetToolTip
        ' double as guidance.
        tsslDescription.Text = ttipDescription.GetToolTip(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' ESCボタン処理
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ' メニューに戻る
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1ボタン処理(要望入力)
    ''' </summary>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Try
            ' RequestInput takes the encrypted login string, so it is built before this form
            ' hides.
            Dim cryptoLogin As String = Classes.EncryptLoginInfo(Me.m_loginInfo)
            Me.Hide()
            Using formOpen As New RequestInput(cryptoLogin, Me.FormTitle)
                formOpen.ShowDialog()
            End Using
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            ' Finally shows this form again even if RequestInput throws.
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F11ボタン処理(登録終了)
    ''' </summary>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click
        Try
            CheckInputItem()                    '入力項目チェック
            UpdatePassword()                    'パスワードの更新
            ShowInformationMessage("完了しました", FormTitle, 100)
            ' The form closes only after the check and the update both succeed. On any exception
            ' it stays open with the entries kept, so they can be corrected.
            Me.Close()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' ログイン中の操作者のパスワードを更新します
    ''' </summary>
    Private Sub UpdatePassword()
        Dim dao As New mtOperatorB
        ' The row is looked up by the logged-in operator's ID; only the password is replaced and
        ' the row is marked Modified before Excute.
        Dim dt As DataTable = dao.GetOperatorData(m_loginInfo.OperatorID)
        dt.Rows(0)("AccountPassword") = txtNewPassword.Text
        dt.Rows(0)("RowState") = DataRowState.Modified.ToString()
        dao.Excute(dt)
    End Sub

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    Private Sub CheckInputItem()
        Dim objCheckLib As CheckLibrary = Nothing
        Try
            objCheckLib = New CheckLibrary(ttipDescription)
            ' Checks run in a fixed order: blank and length checks first, then the new/confirm
            ' match, and only then the database check of the current password.
            objCheckLib.CheckNotInput(txtNowPassword)
            objCheckLib.CheckNotInput(txtNewPassword)
            objCheckLib.CheckLengthExceeds(txtNewPassword, mtOperator.LenAccountPassword)
            objCheckLib.CheckNotInput(txtConfirmPassword)
            If txtNewPassword.Text <> txtConfirmPassword.Text Then
                ' The exception carries the confirmation box as the control the message belongs
                ' to.
                Throw New InputItemCheckException(txtConfirmPassword, "新しいパスワードと確認のパスワードが一致しません")
            End If
            ' A lookup with the login ID and the entered current password that returns Nothing
            ' means they do not match a stored account.
            If New mtOperatorB().GetAccountInfo(m_loginInfo.LoginID, txtNowPassword.Text) Is Nothing Then
                Throw New InputItemCheckException(txtNowPassword, "現在のパスワードが正しくありません")
            End If
        Finally
            If objCheckLib IsNot Nothing Then
                objCheckLib.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' ツールチップ設定
    ''' </summary>
    ''' <remarks>入力項目のツールチップは入力チェックのメッセージにもなります。</remarks>
    Private Sub SetToolTip()
        ttipDescription.SetToolTip(btnEsc, "メニューに戻ります")
        ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
        ttipDescription.SetToolTip(btnF2, "　")
        ttipDescription.SetToolTip(btnF3, "　")
        ttipDescription.SetToolTip(btnF4, "　")
        ttipDescription.SetToolTip(btnF5, "　")
        ttipDescription.SetToolTip(btnF6, "　")
        ttipDescription.SetToolTip(btnF7, "　")
        ttipDescription.SetToolTip(btnF8, "　")
        ttipDescription.SetToolTip(btnF9, "　")
        ttipDescription.SetToolTip(btnF10, "　")
        ttipDescription.SetToolTip(btnF11, "パスワードを変更し、メニューに戻ります")
        ttipDescription.SetToolTip(btnF12, "　")

        ' The texts for the three inputs also serve as their check messages.
        ttipDescription.SetToolTip(txtNowPassword, "必須項目です。現在のパスワードを入力してください")
        ttipDescription.SetToolTip(txtNewPassword, "必須項目です。新しいパスワードは半角20文字以下で入力してください")
        ttipDescription.SetToolTip(txtConfirmPassword, "必須項目です。確認のため新しいパスワードをもう一度入力してください")
    End Sub
#End Region

End Class
