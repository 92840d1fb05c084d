' Edits the company environment settings in a dialog. On load it clears the twelve text boxes and
' fills them from mtEnvironmentB rows with keys 1 through 12, read through GetAccountInfo. Saving
' with F11 or F12 runs CheckInputItem before UpdateInfo, so nothing is written if a check throws,
' and then writes each box back to the row with the same key. The login info is held decrypted in
' m_loginInfo and is encrypted again only when it is handed to RequestInput. Focus changes copy
' the focused control's tooltip into the status strip, and errors raised under the load, focus and
' save handlers are shown as a message instead of being propagated.
Option Explicit On

Imports TellaNex.Business
Imports TellaNex.Common.Exceptions

''' <summary>
''' 環境設定ダイアログ
''' </summary>
''' <remarks>外部から呼ばれます。</remarks>
Partial Public Class Environment
    Inherits InputLogBaseForm

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">ログイン情報</param>
    ''' <remarks>外部から呼ばれます。</remarks>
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
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Login_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters here: the boxes are cleared before SetInfo fills them. Any exception stops
        ' the remaining steps and is reported through ShowExclamationMessage instead of leaving
        ' the Load handler.
        Try
            ClearFormView()                     'フォームの入力データをクリアします
            ' The tooltips registered here are the texts that Control_Enter later copies into the
            ' status strip, so this must run before focus moves between controls.
            SetToolTip()                        'ツールチップを設定
            SetInfo()                           '環境設定情報の設定
        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 項目入力中の処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>項目フォーカス変更時に呼ばれます</remarks>
    Private Sub Control_Enter( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles _
            btnEsc.Enter, _
            btnF1.Enter, _
            btnF2.Enter, _
            btnF3.Enter, _
            btnF4.Enter, _
            btnF5.Enter, _
            btnF6.Enter, _
            btnF7.Enter, _
            btnF8.Enter, _
            btnF9.Enter, _
            btnF10.Enter, _
            btnF11.Enter, _
            btnF12.Enter, _
            txtPrefecture.Enter, _
            txtAddressOther.Enter, _
            txtCity.Enter, _
            txtAddressNO.Enter, _
            txtZipCode.Enter, _
            txtTelephone.Enter, _
            txtCompanyName.Enter, _
            txtCompanyLogoPath.Enter, _
            txtFax.Enter, _
            txtRepresentative.Enter, _
            txtRepresentativeName.Enter, _
            txtURL.Enter, _
            btnAddressSearch.Enter, _
            btnAddressSearch.Enter

        ' Shows the description of the control that just got focus. For example, focusing
        ' txtZipCode shows the hint registered for it in SetToolTip. A control with no registered
        ' tooltip gives an empty string, which clears the strip.
        Try
            tsslDescription.Text = ttipDescription.GetToolTip(CType(sender, Control))
        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' フラットボタンエンター処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>項目フォーカス変更時に呼ばれます</remarks>
    Private Sub flp_Enter( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles _
            btnEsc.Enter, _
            btnF1.Enter, _
            btnF2.Enter, _
            btnF3.Enter, _
            btnF4.Enter, _
            btnF5.Enter, _
            btnF6.Enter, _
            btnF7.Enter, _
            btnF8.Enter, _
            btnF9.Enter, _
            btnF10.Enter, _
            btnF11.Enter, _
            btnF12.Enter, _
            btnAddressSearch.Enter

        ' Runs alongside Control_Enter, but only for the function keys and the address search
        ' button, and hides lstInputLog when one of them takes focus. Text boxes are not wired to
        ' this handler, so entering a text box leaves the list as it was.
        lstInputLog.Visible = False '入力ログ非表示
    End Sub

    ''' <summary>
    ''' ESCボタン処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnEsc.Click

        ' メニューに戻る
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1ボタン処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnF1.Click
        ' The decrypted login info is encrypted again before it is passed on, matching the form in
        ' which this dialog received it in its constructor.
        Try
            Dim cryptoLogin As String = Classes.EncryptLoginInfo(Me.m_loginInfo)
            ' This form is hidden while the modal RequestInput dialog is open. The Finally block
            ' shows it again, whether the dialog closed normally, failed to open or threw.
            Me.Hide()
            ' Using disposes the dialog as soon as ShowDialog returns.
            Using formOpen As New RequestInput(cryptoLogin, Me.FormTitle)
                formOpen.ShowDialog()
            End Using
        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            ' Setting Visible to True restores the window hidden above, even after an exception
            ' has been reported.
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F11ボタン処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnF11.Click
        Try
            ' If CheckInputItem throws, UpdateInfo and Close are skipped. The form stays open with
            ' the entered values, and the error is shown by the Catch block.
            CheckInputItem()                    '入力項目チェック
            UpdateInfo()                        '環境設定情報の登録処理

            ' Close is reached only after all twelve settings were written without an exception.
            ' This is the only difference from F12, which saves and keeps the form open.
            Me.Close()
        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F12ボタン処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnF12.Click
        Try
            CheckInputItem()                    '入力項目チェック
            ' Same check-then-save sequence as F11, but the form stays open afterwards, so the
            ' user can keep editing.
            UpdateInfo()                        '環境設定情報の登録処理

        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub


    ''' <summary>
    ''' 郵便番号検索ボタン処理
    ''' </summary>
    ''' <param name="sender">このイベントのソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnAddressSearch_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAddressSearch.Click
        Try
            Dim strZipcode As String '入力された郵便番号
            Dim strAddress As String '入力された都道府県+市区町村

            strZipcode = txtZipCode.Text
            ' The prefecture and city are joined with no separator to form the starting search
            ' text. For example, 東京都 and 千代田区 become 東京都千代田区.
            strAddress = String.Format("{0}{1}", txtPrefecture.Text, txtCity.Text)
            Using frmAddressSelect As New AddressSelect()
                ' The text boxes are changed only when the dialog returns OK. On any other result
                ' the entered address is left untouched.
                If frmAddressSelect.ShowDialog(strZipcode, strAddress) = DialogResult.OK Then
                    '一覧で選択されている行のデータを取得する
                    txtZipCode.Text = frmAddressSelect.SelectedZipcode
                    txtPrefecture.Text = frmAddressSelect.SelectedAddress1
                    ' SelectedAddress2 and SelectedAddress3 are joined into txtCity, giving the
                    ' same combined layout that strAddress was built from.
                    txtCity.Text = String.Format("{0}{1}", frmAddressSelect.SelectedAddress2, frmAddressSelect.SelectedAddress3)
                    '番地とその他はクリアする
                    txtAddressNO.Clear()
                    ' The street number and the other line are emptied, since they belonged to the
                    ' previously entered address and are not returned by the dialog.
                    txtAddressOther.Clear()
                End If
            End Using
        Catch ex As Exception
            ' エラーが発生した場合は終了する
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 環境設定の登録
    ''' </summary>
    ''' <remarks>DataRowに設定した値でテーブルを更新します</remarks>
    Private Sub UpdateInfo()
        ' Keys 1 to 12 each map to one text box, and this mapping must match SetInfo. Swapping a
        ' key here would save a value into another setting's row.
        Dim ds As mtEnvironmentB = Nothing
        Dim dr As DataRow = Nothing
        Dim result As Integer = 0 '0:初期値(処理されていませんを意味する値)
        Try
            ' A single mtEnvironmentB instance serves all twelve reads and writes.
            ds = New mtEnvironmentB
            dr = ds.GetAccountInfo(1)
            dr("EnvironmentSet") = txtCompanyName.Text
            ' Each row is written right after it is changed. If a later Update throws, the earlier
            ' keys are already saved and the remaining ones are not.
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(2)
            dr("EnvironmentSet") = txtCompanyLogoPath.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(3)
            dr("EnvironmentSet") = txtZipCode.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(4)
            dr("EnvironmentSet") = txtPrefecture.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(5)
            dr("EnvironmentSet") = txtCity.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(6)
            dr("EnvironmentSet") = txtAddressNO.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(7)
            dr("EnvironmentSet") = txtAddressOther.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(8)
            dr("EnvironmentSet") = txtTelephone.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(9)
            dr("EnvironmentSet") = txtFax.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(10)
            dr("EnvironmentSet") = txtRepresentative.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(11)
            dr("EnvironmentSet") = txtRepresentativeName.Text
            result = ds.Update(dr)
            dr = ds.GetAccountInfo(12)
            dr("EnvironmentSet") = txtURL.Text
            result = ds.Update(dr)
            ' The completion message is reached only after all twelve updates have returned. An
            ' exception in any of them skips it.
            If Not "完了しました" = String.Empty Then
                ShowInformationMessage("完了しました", FormTitle, 100)
            End If

        Catch ex As Exception
            ' Rethrown unchanged so the F11 or F12 handler reports it. For F11 this also means the
            ' form is not closed.
            Throw         '呼び出し元にエラーを返す
        Finally
            ' The Finally block only resets the locals; the rows themselves were already written
            ' by Update.
            result = 0 '0:初期値(処理されていませんを意味する値)
            dr = Nothing
            ds = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckInputItem()
        Dim objCheckLib As CheckLibrary = Nothing
        Try
            ' The checker receives ttipDescription. It is disposed in the Finally block whether or
            ' not a check throws.
            objCheckLib = New CheckLibrary(ttipDescription)
            'テキストボックス項目チェック

            objCheckLib.CheckNotInput(txtCompanyName)
            ' Checks run in a fixed top-to-bottom order. The first check that throws ends the
            ' method, so the fields after it are not checked on that attempt.
            objCheckLib.CheckLengthExceeds(txtCompanyName, 255)
            ' txtCompanyLogoPath, txtAddressOther, txtFax and txtURL have no CheckNotInput call
            ' and get only a length check.
            objCheckLib.CheckLengthExceeds(txtCompanyLogoPath, 255)
            objCheckLib.CheckNotInput(txtZipCode)
            ' These length limits are separate from the numbers written in the SetToolTip texts.
            ' Changing a limit here does not update the hint the user sees, and the reverse is
            ' also true.
            objCheckLib.CheckLengthExceeds(txtZipCode, 8)
            objCheckLib.CheckNotInput(txtPrefecture)
            objCheckLib.CheckLengthExceeds(txtPrefecture, 8)
            objCheckLib.CheckNotInput(txtCity)
            objCheckLib.CheckLengthExceeds(txtCity, 60)
            objCheckLib.CheckNotInput(txtAddressNO)
            objCheckLib.CheckLengthExceeds(txtAddressNO, 60)
            objCheckLib.CheckLengthExceeds(txtAddressOther, 60)
            objCheckLib.CheckNotInput(txtTelephone)
            objCheckLib.CheckLengthExceeds(txtTelephone, 15)
            objCheckLib.CheckLengthExceeds(txtFax, 15)
            objCheckLib.CheckNotInput(txtRepresentative)
            objCheckLib.CheckLengthExceeds(txtRepresentative, 40)
            objCheckLib.CheckNotInput(txtRepresentativeName)
            objCheckLib.CheckLengthExceeds(txtRepresentativeName, 40)
            objCheckLib.CheckLengthExceeds(txtURL, 60)

        Catch ex As InputItemCheckException
            ' Both clauses rethrow the original exception, so the caller receives the same type,
            ' including InputItemCheckException, along with its stack trace.
            Throw                                       'チェック例外が発生した場合はそのまま返す
        Catch ex As Exception
            Throw                                       'その他の例外が発生した場合はそのまま返す
        Finally
            ' objCheckLib stays Nothing if the CheckLibrary constructor threw, so this guard keeps
            ' Finally from raising a second exception.
            If objCheckLib IsNot Nothing Then
                objCheckLib.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' ツールチップ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        Try
            '共通ボタン、共通項目
            ttipDescription.SetToolTip(btnEsc, "メニューに戻ります")
            ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
            ' F2 through F10 get a single full-width space. Control_Enter copies that space into
            ' the status strip when one of these buttons takes focus.
            ttipDescription.SetToolTip(btnF2, "　")
            ttipDescription.SetToolTip(btnF3, "　")
            ttipDescription.SetToolTip(btnF4, "　")
            ttipDescription.SetToolTip(btnF5, "　")
            ttipDescription.SetToolTip(btnF6, "　")
            ttipDescription.SetToolTip(btnF7, "　")
            ttipDescription.SetToolTip(btnF8, "　")
            ttipDescription.SetToolTip(btnF9, "　")
            ttipDescription.SetToolTip(btnF10, "　")
            ttipDescription.SetToolTip(btnF11, "入力データを登録し、メニューに戻ります")
            ttipDescription.SetToolTip(btnF12, "入力データを登録します")
            'ボタン
            ttipDescription.SetToolTip(btnAddressSearch, "郵便番号から住所を検索します")

            'テキストボックス
            ttipDescription.SetToolTip(txtCompanyName, "必須項目です。会社名は127文字以下で入力してください")
            ttipDescription.SetToolTip(txtCompanyLogoPath, "会社ロゴパスは255文字以下で入力してください")
            ttipDescription.SetToolTip(txtZipCode, "必須項目です。郵便番号は8文字以下で入力してください")
            ttipDescription.SetToolTip(txtPrefecture, "必須項目です。都道府県は4文字以下で入力してください")
            ttipDescription.SetToolTip(txtCity, "必須項目です。市町村は30文字以下で入力してください")
            ttipDescription.SetToolTip(txtAddressNO, "必須項目です。番地は30文字以下で入力してください")
            ttipDescription.SetToolTip(txtAddressOther, "その他は30文字以下で入力してください")
            ttipDescription.SetToolTip(txtTelephone, "必須項目です。電話番号は15文字以下で入力してください")
            ttipDescription.SetToolTip(txtFax, "ＦＡＸ番号は15文字以下で入力してください")
            ttipDescription.SetToolTip(txtRepresentative, "必須項目です。代表取締役役職は20文字以下で入力してください")
            ttipDescription.SetToolTip(txtRepresentativeName, "必須項目です。代表取締役氏名は20文字以下で入力してください")
            ttipDescription.SetToolTip(txtURL, "ＵＲＬは255文字以下で入力してください")

        Catch ex As Exception
            ' Rethrown so the Load handler reports the failure and skips SetInfo.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' フォームの入力データをクリアする
    ''' </summary>
    ''' <remarks>フォームの入力データをクリアする</remarks>
    Private Sub ClearFormView()
        ' Only the twelve text boxes are reset here; lstInputLog and the status strip keep their
        ' current state.
        Try
            'テキストボックス
            txtCompanyName.Clear()
            txtCompanyLogoPath.Clear()
            txtZipCode.Clear()
            txtPrefecture.Clear()
            txtCity.Clear()
            txtAddressNO.Clear()
            txtAddressOther.Clear()
            txtTelephone.Clear()
            txtFax.Clear()
            txtRepresentative.Clear()
            txtRepresentativeName.Clear()
            txtURL.Clear()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 環境設定の読み込み
    ''' </summary>
    ''' <remarks>DBから取得したデータを画面にセットする</remarks>
    Private Sub SetInfo()
        Dim ds As mtEnvironmentB = Nothing
        Dim dr As DataRow = Nothing
        Try
            ' Uses the same key-to-box mapping as UpdateInfo: key 1 fills txtCompanyName, and so
            ' on through key 12, which fills txtURL.
            ds = New mtEnvironmentB
            ' Decimal.One is the same key as the literal 1 passed in UpdateInfo.
            dr = ds.GetAccountInfo(Decimal.One)
            ' ToString turns a DBNull value into an empty string, so a null setting shows as a
            ' blank box. If GetAccountInfo returns Nothing, dereferencing it throws, and the boxes
            ' after this one stay empty.
            txtCompanyName.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(2)
            txtCompanyLogoPath.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(3)
            txtZipCode.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(4)
            txtPrefecture.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(5)
            txtCity.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(6)
            txtAddressNO.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(7)
            txtAddressOther.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(8)
            txtTelephone.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(9)
            txtFax.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(10)
            txtRepresentative.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(11)
            txtRepresentativeName.Text = dr("EnvironmentSet").ToString()
            dr = ds.GetAccountInfo(12)
            txtURL.Text = dr("EnvironmentSet").ToString()

        Catch ex As Exception
            ' Passed up to the Load handler, which shows the message. The boxes filled before the
            ' failure keep their values.
            Throw         '呼び出し元にエラーを返す
        Finally
            dr = Nothing
            ds = Nothing
        End Try
    End Sub
#End Region

End Class
