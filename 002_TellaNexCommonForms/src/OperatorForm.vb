Imports TellaNex.Business
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' 操作者追加削除画面
''' </summary>
''' <remarks>メニューのF7から呼ばれます。</remarks>
Public Class OperatorForm

#Region "変数"
    '編集モード(Added：新規、Modified：登録済み)
    Private m_editMode As DataRowState
#End Region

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

    ''' <summary>
    ''' ダイアログを表示し、ログイン情報(暗号化)を返します
    ''' </summary>
    ''' <remarks>ログイン中の操作者を登録し直した場合は、その内容を反映して返します。</remarks>
    Public Shadows Function ShowDialog() As String
        ' MyBase.ShowDialog blocks until the form closes. The login info is encrypted only
        ' afterwards, so any name, account ID or authority that UpdateOperatorData copied into
        ' m_loginInfo for the logged-in operator goes back to the caller, in the same encrypted
        ' form the constructor received.
        MyBase.ShowDialog()
        Return Classes.EncryptLoginInfo(Me.m_loginInfo)
    End Function
#End Region

#Region "イベント制御"
    ''' <summary>
    ''' ロード処理
    ''' </summary>
    Private Sub OperatorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens on the last operator, in Modified mode. If that lookup returns no rows,
        ' MoveOperatorData changes nothing and m_editMode stays at its default, which is neither
        ' Added nor Modified, so F8 does nothing until a record is shown or F3 is pressed.
        Try
            SetToolTip()                        'ツールチップを設定
            MoveLastOperatorData()              '最後の操作者を表示
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 項目入力中の処理
    ''' </summary>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            btnEsc.Enter, btnF1.Enter, btnF3.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF12.Enter, _
            txtOperatorName.Enter, txtAccountID.Enter, txtAccountPassword.Enter, txtAuthority.Enter
        ' The status strip shows the focused control's tooltip text, so the texts set in
        ' SetToolTip act as on-screen guidance for each field and key.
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
            ' The login info is encrypted before the form hides because RequestInput takes the
            ' encrypted string.
            Dim cryptoLogin As String = Classes.EncryptLoginInfo(Me.m_loginInfo)
            Me.Hide()
            Using formOpen As New RequestInput(cryptoLogin, Me.FormTitle)
                formOpen.ShowDialog()
            End Using
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            ' Finally shows this form again even when RequestInput fails to open or throws.
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F3ボタン処理(新規)
    ''' </summary>
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Try
            MoveNewOperatorData()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F6ボタン処理(前へ)
    ''' </summary>
    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        Try
            ' The previous record is found from the ID in the label. When there is none,
            ' MoveOperatorData leaves the screen unchanged, so pressing F6 on the first operator
            ' does nothing.
            MoveOperatorData(New mtOperatorB().GetPreviousOperatorData(CDec(lblOperatorID.Text)))
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F7ボタン処理(次へ)
    ''' </summary>
    Private Sub btnF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF7.Click
        Try
            ' This mirrors F6. On the last operator an empty result leaves the display as it is.
            MoveOperatorData(New mtOperatorB().GetNextOperatorData(CDec(lblOperatorID.Text)))
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F8ボタン処理(削除)
    ''' </summary>
    ''' <remarks>登録済みの操作者のみ削除します。ログイン中の操作者は削除できません。</remarks>
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        Try
            ' Only a record loaded from the master can be deleted. In Added mode the shown ID is a
            ' proposed max+1 that has not been saved yet, so F8 is ignored.
            If m_editMode = DataRowState.Modified Then
                Dim operatorID As Decimal = CDec(lblOperatorID.Text)
                If operatorID = m_loginInfo.OperatorID Then
                    ' The refusal goes through the Catch below and appears as an exclamation
                    ' message, like any other error.
                    Throw New ArgumentException("ログイン中の操作者は削除できません")
                End If
                If ShowQuestionMessage("削除しますか？", FormTitle, MessageBoxButtons.OKCancel, 100) = DialogResult.OK Then
                    Call New mtOperatorB().DeleteOperatorData(operatorID)
                    ' After deleting, the form moves to the last remaining operator so that the
                    ' deleted ID is no longer the current record.
                    MoveLastOperatorData()
                End If
            End If
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F12ボタン処理(登録)
    ''' </summary>
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click
        Try
            ' CheckInputItem throws on the first failing field. The save and the completion
            ' message are reached only when all four fields pass.
            CheckInputItem()                    '入力項目チェック
            UpdateOperatorData()                '操作者の登録処理
            ShowInformationMessage("完了しました", FormTitle, 100)
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 取得した操作者を表示します
    ''' </summary>
    ''' <remarks>該当する操作者がない場合は表示を変えません。</remarks>
    Private Sub MoveOperatorData(ByVal dt As DataTable)
        ' An empty result means there is no previous, next or last operator. Returning early keeps
        ' both the shown fields and m_editMode unchanged.
        If dt.Rows.Count = 0 Then
            Return
        End If
        Dim dr As DataRow = dt.Rows(0)
        lblOperatorID.Text = dr("OperatorID").ToString()
        txtOperatorName.Text = dr("OperatorName").ToString()
        txtAccountID.Text = dr("AccountID").ToString()
        txtAccountPassword.Text = dr("AccountPassword").ToString()
        txtAuthority.Text = dr("Authority").ToString()
        ' Any record shown here is treated as registered, so F12 updates it and F8 may delete it.
        m_editMode = DataRowState.Modified
    End Sub

    ''' <summary>
    ''' 最後の操作者を表示します
    ''' </summary>
    Private Sub MoveLastOperatorData()
        MoveOperatorData(New mtOperatorB().GetLastOperatorData())
    End Sub

    ''' <summary>
    ''' 新しい操作者の入力を始めます(操作者ＩＤは最大値+1)
    ''' </summary>
    Private Sub MoveNewOperatorData()
        ' The new ID is one above the current maximum; for example, a maximum of 7 shows 8. The ID
        ' is only displayed here and is written when F12 saves.
        lblOperatorID.Text = (New mtOperatorB().GetMaxOperatorID() + 1D).ToString()
        txtOperatorName.Clear()
        txtAccountID.Clear()
        txtAccountPassword.Clear()
        txtAuthority.Clear()
        ' Added mode makes F12 insert a new row and makes F8 ignore the screen.
        m_editMode = DataRowState.Added
        txtOperatorName.Focus()
    End Sub

    ''' <summary>
    ''' 入力内容を操作者マスタに登録します
    ''' </summary>
    ''' <remarks>ログイン中の操作者の場合はログイン情報にも反映します。</remarks>
    Private Sub UpdateOperatorData()
        Dim dao As New mtOperatorB
        Dim operatorID As Decimal = CDec(lblOperatorID.Text)
        Dim dt As DataTable
        Dim dr As DataRow

        If m_editMode = DataRowState.Added Then
            ' The schema table is empty and has no RowState column, so one is added before the new
            ' row is built; the key comes from the label.
            dt = dao.GetTableSchema()
            dt.Columns.Add("RowState")
            dr = dt.NewRow()
            dr("OperatorID") = operatorID
        Else
            ' The existing row is read again, so the operator must still exist; otherwise Rows(0)
            ' throws and F12 shows the error.
            dt = dao.GetOperatorData(operatorID)
            dr = dt.Rows(0)
        End If
        dr("OperatorName") = txtOperatorName.Text
        dr("AccountID") = txtAccountID.Text
        dr("AccountPassword") = txtAccountPassword.Text
        dr("Authority") = txtAuthority.Text
        ' The edit mode is written as text ("Added" or "Modified") into the row together with the
        ' edited values, before the table is passed to Excute.
        dr("RowState") = m_editMode.ToString()
        ' Only a new row needs attaching. In Modified mode dr already belongs to dt.
        If m_editMode = DataRowState.Added Then
            dt.Rows.Add(dr)
        End If
        dao.Excute(dt)

        ' When the saved operator is the logged-in one, m_loginInfo takes the new name, account ID
        ' and authority, so ShowDialog returns current values. The password is not copied.
        If operatorID = m_loginInfo.OperatorID Then
            m_loginInfo.OperatorName = txtOperatorName.Text
            m_loginInfo.LoginID = txtAccountID.Text
            m_loginInfo.Authority = txtAuthority.Text
        End If
        ' After a save the record counts as registered, so a second F12 updates it instead of
        ' inserting it again.
        m_editMode = DataRowState.Modified
    End Sub

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    Private Sub CheckInputItem()
        Dim objCheckLib As CheckLibrary = Nothing
        Try
            objCheckLib = New CheckLibrary(ttipDescription)
            ' Each field is checked first for being blank, then for length against the mtOperator
            ' limits, from top to bottom, so the message names the first failing field.
            objCheckLib.CheckNotInput(txtOperatorName)
            objCheckLib.CheckLengthExceeds(txtOperatorName, mtOperator.LenOperatorName)
            objCheckLib.CheckNotInput(txtAccountID)
            objCheckLib.CheckLengthExceeds(txtAccountID, mtOperator.LenAccountID)
            objCheckLib.CheckNotInput(txtAccountPassword)
            objCheckLib.CheckLengthExceeds(txtAccountPassword, mtOperator.LenAccountPassword)
            objCheckLib.CheckNotInput(txtAuthority)
            objCheckLib.CheckLengthExceeds(txtAuthority, mtOperator.LenAuthority)
        Finally
            If objCheckLib IsNot Nothing Then
                ' The check library is disposed in Finally, so it is released even when a check
                ' throws.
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
        ' Keys with no function on this screen get a full-width space as their tooltip.
        ttipDescription.SetToolTip(btnF2, "　")
        ttipDescription.SetToolTip(btnF3, "新しい操作者を入力します")
        ttipDescription.SetToolTip(btnF4, "　")
        ttipDescription.SetToolTip(btnF5, "　")
        ttipDescription.SetToolTip(btnF6, "前の操作者を表示します")
        ttipDescription.SetToolTip(btnF7, "次の操作者を表示します")
        ttipDescription.SetToolTip(btnF8, "表示中の操作者を削除します")
        ttipDescription.SetToolTip(btnF9, "　")
        ttipDescription.SetToolTip(btnF10, "　")
        ttipDescription.SetToolTip(btnF11, "　")
        ttipDescription.SetToolTip(btnF12, "入力データを登録します")

        ' The limits written in these texts are wording only; CheckInputItem enforces them through
        ' the mtOperator length constants.
        ttipDescription.SetToolTip(txtOperatorName, "必須項目です。名称は20文字以下で入力してください")
        ttipDescription.SetToolTip(txtAccountID, "必須項目です。ログインＩＤは半角20文字以下で入力してください")
        ttipDescription.SetToolTip(txtAccountPassword, "必須項目です。パスワードは半角20文字以下で入力してください")
        ttipDescription.SetToolTip(txtAuthority, "必須項目です。権限は半角1文字で入力してください")
    End Sub
#End Region

End Class
