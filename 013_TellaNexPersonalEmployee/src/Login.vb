''' <summary>
''' ログイン画面。ユーザIDとパスワードを操作者マスタで確認し、暗号化したログイン情報を返します。
''' </summary>
Public Class Login

#Region "フィールド"

    ''' <summary>
    ''' ログインできたときの暗号化したログイン情報。終了したときは Nothing のまま
    ''' </summary>
    Private m_encryptedLoginInfo As String = Nothing

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' The designer call must run first so that the controls the Load handler reaches already
    ''' exist.
    ''' </summary>
    Public Sub New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' ダイアログを表示し、暗号化したログイン情報を返します。終了した場合は Nothing を返します。
    ''' </summary>
    Public Shadows Function ShowDialog() As String

        ' Shadows hides the base ShowDialog rather than overriding it, so a caller holding this
        ' form as a plain Form still gets the DialogResult version.
        MyBase.ShowDialog()

        ' Stays Nothing when the form closes by Esc or the window's close box, because only a
        ' successful login sets the field.
        Return m_encryptedLoginInfo

    End Function

#End Region

#Region "イベント処理"

    '===============================================================================
    '  機能： フォームがロードされるときの処理
    '===============================================================================
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A failure while setting up tooltips is shown as a message and leaves the form usable.
        Try
            SetToolTip()
            ' 最初の入力はユーザID から
            Me.ActiveControl = Me.txtAccount
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try

    End Sub

    '===============================================================================
    '  機能： 終了ボタン（Esc）
    '===============================================================================
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ' Closing without setting the field makes ShowDialog return Nothing, and the startup loop
        ' then ends the program.
        Me.Close()
    End Sub

    '===============================================================================
    '  機能： ログインボタン（F12）
    '
    '  機能説明： ユーザIDとパスワードを確認し、ログイン情報を暗号化して画面を閉じる
    '===============================================================================
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click

        Dim loginInfo As New TellaNex.Define.StructureDefine.LoginInfoStructure
        Dim state As TellaNex.Define.EnumDefine.LoginState
        ' The checker reports through the tooltip; the Finally disposes it on every path,
        ' including the early Return after a failed login.
        Dim check As New TellaNex.Common.CheckLibrary(Me.ttipDescription)

        Try
            '入力チェック
            check.CheckNotInput(Me.txtAccount)

            ' GetLoginInfo fills loginInfo through ByRef and returns the state; the structure is
            ' meaningful only when the state is success.
            state = GetLoginInfo(loginInfo)

            ' Apart from success, GetLoginInfo returns only パスワード不正, and the message shows that
            ' state's name after a line break.
            If state <> TellaNex.Define.EnumDefine.LoginState.ログイン成功 Then
                ShowExclamationMessage(String.Format("ログインに失敗しました{0}({1})", vbCrLf, state.ToString()), FormTitle, 100)
                ' Only the password is cleared, so the user ID stays for the next try.
                Me.txtPassword.Clear()
                Me.txtPassword.Focus()
                Return
            End If

            ' Setting the field marks success; ShowDialog returns it once the form has closed.
            m_encryptedLoginInfo = TellaNex.Common.Classes.EncryptLoginInfo(loginInfo)
            Me.Close()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            check.Dispose()
        End Try

    End Sub

    '===============================================================================
    '  機能： パスワードで Enter を押したときはログインする
    '===============================================================================
    Private Sub txtPassword_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        ' Reacting on KeyUp runs the login after the Enter key is released. PerformClick sends it
        ' through the same checks as the button.
        If e.KeyCode = Keys.Enter Then
            Me.btnF12.PerformClick()
        End If
    End Sub

    '===============================================================================
    '  機能： コントロールがフォーカスを受け取る時の処理
    '===============================================================================
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF12.Enter, txtAccount.Enter, txtPassword.Enter
        'ツールチップに内容を表示
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub

#End Region

#Region "プライベートメソッド"

    '===============================================================================
    '  機能： ツールチップの設定
    '===============================================================================
    Private Sub SetToolTip()
        ' Control_Enter copies these texts to the status bar, so each text serves as both tooltip
        ' and focus help.
        Me.ttipDescription.SetToolTip(Me.btnEsc, "プログラムを終了します")
        Me.ttipDescription.SetToolTip(Me.btnF12, "ログインします")
        ' Reads the label captions when the form loads, so renaming a label also updates its help
        ' text.
        Me.ttipDescription.SetToolTip(Me.txtAccount, String.Format("必須項目です。{0}は必ず入力してください", Me.lblAccountTitle.Text))
        Me.ttipDescription.SetToolTip(Me.txtPassword, String.Format("{0}を入力してください", Me.lblPasswordTitle.Text))
    End Sub

    '===============================================================================
    '  機能： 操作者マスタからログイン情報を作成する
    '
    '  戻り値： ログイン状態
    '===============================================================================
    Private Function GetLoginInfo(ByRef loginInfo As TellaNex.Define.StructureDefine.LoginInfoStructure) As TellaNex.Define.EnumDefine.LoginState

        ' The returned row is Nothing whenever the user ID and password pair is not registered.
        Dim dr As DataRow = New TellaNex.Business.mtOperatorB().GetAccountInfo(Me.txtAccount.Text, Me.txtPassword.Text)

        'ユーザIDとパスワードの組が登録されていない
        If dr Is Nothing Then
            Return TellaNex.Define.EnumDefine.LoginState.パスワード不正
        End If

        With loginInfo
            ' These column names must match the row GetAccountInfo returns; the AccountID column
            ' becomes LoginID.
            .OperatorID = CDec(dr.Item("OperatorID"))
            .OperatorName = dr.Item("OperatorName").ToString
            .LoginID = dr.Item("AccountID").ToString
            .Authority = dr.Item("Authority").ToString
            ' The client machine's date at login time, not a date read from the database.
            .SystemDate = Today
            ' ライセンスはメニューのライセンスチェックで決まる。それまではフリー版として渡す
            .LicenseType = TellaNex.Define.EnumDefine.LicenseTypes.Free
            ' "-" stands for an undecided value until the menu's license check fills these fields.
            .LicenseNo = "-"
            .Licenser = "-"
            .TimeLimit = "-"
        End With

        ' Reached only when a row was found and every field was filled without an exception.
        Return TellaNex.Define.EnumDefine.LoginState.ログイン成功

    End Function

#End Region

End Class
