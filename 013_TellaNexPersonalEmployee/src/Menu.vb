' Main menu window that opens the program's other screens, keeps a notice text in an environment
' record, and reflects the license state in the title bar and the login info. The constructor
' decrypts the incoming login string into m_loginInfo. Each screen-opening handler encrypts the
' current m_loginInfo again, hides the menu, shows the child form modally and restores visibility
' in a Finally block. Load fills the date, tooltips and notice, then runs CheckLicense, which
' replaces m_licenseAttestation and lets GetLicenseDays copy its data into m_loginInfo. ShowDialog
' returns True only when the menu was closed through the Esc button.
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Classes
Imports TellaNex.Common
Imports TellaNex.Common.Exceptions
Imports TellaNex.Common.Utility
Imports TellaNex.Business
Imports TellaNex.Define
Imports System.Windows.Forms
Imports System

Public Class Menu
    Inherits BaseForm

#Region "定数定義"

#End Region

#Region "フィールド"

    ''' <summary>
    ''' Becomes True only in btnEsc_Click; closing through F12 or the window frame leaves it False,
    ''' and that is what ShowDialog returns.
    ''' </summary>
    Private m_applicationExit As Boolean = False
    ''' <summary>
    ''' Replaced with a new instance on each CheckLicense call and read by GetLicenseDays; stays
    ''' Nothing until the first construction succeeds.
    ''' </summary>
    Private m_licenseAttestation As TellaNex.Common.LicenseAttestation = Nothing

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' The login info arrives encrypted as a string and is held decrypted for the life of the form;
    ''' every child screen later gets a freshly encrypted copy of the current value.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String)
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        'ログイン情報を保持
        m_loginInfo = DecryptLoginInfo(loginInfo)
    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' Shadows the base ShowDialog so the caller gets the exit flag instead of a DialogResult; the
    ''' base call blocks until the menu closes.
    ''' </summary>
    Public Function ShowDialog() As Boolean

        MyBase.ShowDialog()

        Return m_applicationExit

    End Function

#End Region

#Region "プライベートメソッド"

#Region "イベント処理"

    '===============================================================================
    '  機能： フォームがロードされるときの処理
    '
    '  引数： sender :イベントソース
    '         e      :イベントデータ
    '
    '  機能説明： 
    '===============================================================================
    Private Sub Menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters: if SetToolTip or SetInfo throws, CheckLicense is skipped, so the title
        ' and license fields in m_loginInfo stay unset while the form still opens with only a
        ' message shown.
        Try

            '管理日付に現在日付を設定
            Me.txtSystemDate.Text = Now.ToString("yyyy/MM/dd")

            '初期化
            SetToolTip()                        'ツールチップ作成
            SetInfo()
            CheckLicense(True)

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

#Region "活性/非活性制御関数"

    '===============================================================================
    '  機能： お知らせ入力テキストボックスのフォーカスが失われた場合の処理
    '
    '  引数： sender :イベントソース
    '         e      :イベントデータ
    '
    '  機能説明： 入力されたお知らせ情報を更新します
    '===============================================================================
    Private Sub txtNews_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNews.Validated

        ' Persists the notice text after editing; Validated fires whenever focus leaves the box,
        ' not only after F3, so the record is written again each time with the current text.
        Dim cl As CheckLibrary = Nothing
        Dim dr As DataRow = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim cnt As Integer = 0

        Try


            '入力データチェック
            cl = New CheckLibrary(Me.ttipDescription)

            '長さチェック
            cl.CheckLengthExceeds(Me.txtNews, 255)


            '業務クラスの生成
            mtEnvironmentB = New mtEnvironmentB

            '更新レコードの取得
            dr = mtEnvironmentB.GetAccountInfo(20D)
            ' Record 20 is the same record SetInfo reads, so its EnvironmentSet column is the
            ' single store of the notice text.
            dr.Item("EnvironmentSet") = Me.txtNews.Text

            '更新処理
            cnt = mtEnvironmentB.Update(dr)

            'テキストを書き込み不可に変更
            Me.txtNews.ReadOnly = True

        Catch ex As Exception

            ' A failure in the length check, the fetch or the update leaves ReadOnly False.
            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            ' Clearing the locals only drops references; the record stays in the state Update left
            ' it.
            cnt = 0
            dr = Nothing
            mtEnvironmentB = Nothing
        End Try

    End Sub

#Region "コントロール活性化処理"

#End Region

#End Region

#Region "ボタンクリック処理"

#Region "共通処理"
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ' The only place the exit flag is set, so ShowDialog returns True for Esc and False for
        ' every other way of closing.
        m_applicationExit = True
        Me.Close()
    End Sub

#End Region

#Region "個別処理"

    '===============================================================================
    '  機能： プログラムＦ1ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click

        ' The menu is hidden while the request screen is open and shown again in Finally, even if
        ' construction or ShowDialog throws.
        Dim loginInfo As String = Nothing

        Try

            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)

            Me.Hide()
            Using requestForm As New TellaNex.Common.Forms.RequestInput(loginInfo, Me.FormTitle)
                requestForm.ShowDialog()
            End Using


        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            ' Visible = True is used rather than Show because the menu itself is already running
            ' modally.
            Me.Visible = True
        End Try

    End Sub


    '===============================================================================
    '  機能： プログラムＦ3ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click

        ' F3 only unlocks the notice box; saving happens in txtNews_Validated when focus leaves
        ' it.
        Try
            'お知らせ情報の編集を許可
            Me.txtNews.ReadOnly = False

            'フォーカスを移動
            Me.txtNews.Focus()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ6ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click

        Dim loginInfo As String = Nothing

        Try

            ' Each handler encrypts the current m_loginInfo right before opening the child, so a
            ' change made by F7 or the license code reaches later screens.
            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)
            Me.Hide()
            Using environmentForm As New TellaNex.Common.Forms.Environment(loginInfo)

                environmentForm.ShowDialog()

            End Using

            ' Re-reading the license after the environment screen closes lets the title and
            ' license fields follow any change made there.
            CheckLicense(False)

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ7ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF7.Click

        Dim loginInfo As String = Nothing
        Dim operatorLoginInfo As String = Nothing

        Try

            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)
            Me.Hide()
            Using operatorProperty As New OperatorForm(loginInfo)


                ' The operator form's ShowDialog returns a string, which is the encrypted login
                ' info to continue with.
                operatorLoginInfo = operatorProperty.ShowDialog()

            End Using

            ' Replaces the session login info with what the operator form returned; if the decrypt
            ' throws, the previous m_loginInfo is kept and only a message is shown.
            m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(operatorLoginInfo)

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ8ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click

        Dim loginInfo As String = Nothing

        Try


            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)
            Me.Hide()
            ' The child gets the login info but returns nothing, so m_loginInfo is not refreshed
            ' after the password change.
            Using passwordChangeForm As New PasswordChange(loginInfo)
                passwordChangeForm.ShowDialog()
            End Using

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ9ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click

        Dim loginInfo As String = Nothing

        Try

            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)
            Me.Hide()
            ' The import screen is opened with the current login info only, without the menu title
            ' used by the other screens.
            Using zipImportForm As New TellaNex.Common.Forms.ZipFileImport(loginInfo)
                zipImportForm.ShowDialog()
            End Using

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ10ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF10.Click

        Dim result As DialogResult = Nothing
        Dim loginInfo As String = Nothing

        Try

            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)
            Me.Hide()

            ' The license entry screen gets fixed product strings; its DialogResult is stored but
            ' not checked, and CheckLicense runs after it closes whatever the result.
            Using productEntry As New LicenseFileEntry(loginInfo, "Personal", "Employee")
                result = productEntry.ShowDialog()
            End Using

            CheckLicense(False)

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ11ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click

        Dim loginInfo As String = Nothing

        Try

            ' Unlike the other buttons, the menu stays visible here, so no Finally is needed to
            ' restore it.
            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)

            Using versionForm As New TellaNex.Common.Forms.SystemVersion(loginInfo)
                versionForm.ShowDialog()
            End Using

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： プログラムＦ12ボタンクリック時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click

        Dim dlgRes As DialogResult = Nothing

        Try


            ' The message puts a line break before the question; only OK closes the menu, and
            ' m_applicationExit stays False, so ShowDialog returns False.
            dlgRes = ShowQuestionMessage(String.Format("ログアウトします　{0}よろしいですか？", ControlChars.CrLf), FormTitle, 100)

            If dlgRes = Windows.Forms.DialogResult.OK Then
                '終了
                Me.Close()
            End If

        Catch ex As Exception

            ' Failures here use the error dialog, while the other handlers use the exclamation
            ' dialog.
            ShowErrorMessage(ex.Message, FormTitle, 100)

        Finally
            ' Resetting the local has no effect outside this handler.
            dlgRes = DialogResult.None
        End Try

    End Sub

    '===============================================================================
    '  機能： コントロールがフォーカスを受け取る時の処理 
    '
    '  機能説明：        
    '===============================================================================
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF1.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, _
                btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, _
                btnF7.Enter, btnF8.Enter, btnF9.Enter, btnEmployeeInput.Enter, _
                txtSystemDate.Enter, btnCalender.Enter, txtNews.Enter, _
                btnDutyHistoryInput.Enter, btnTransferDecision.Enter, btnSituationConfirm.Enter, _
                btnSectionApplication.Enter, btnTransferApplication.Enter, btnEmployeeList.Enter, _
                btnSectionEdit.Enter
        'ツールチップに内容を表示　
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub

#End Region

#End Region

    '===============================================================================
    '  機能： ツールチップの設定
    '
    '  機能説明： 
    '===============================================================================
    Private Sub SetToolTip()

        ' The full-width space given to F2, F4, F5 and F10 keeps those tooltips non-empty while
        ' showing a blank description.
        Try
            'Buttonがフォーカスを取得した際のToolTip設定
            Me.ttipDescription.SetToolTip(Me.btnEsc, "プログラムを終了します")
            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF2, "　")
            Me.ttipDescription.SetToolTip(Me.btnF3, "お知らせを編集します")
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")
            Me.ttipDescription.SetToolTip(Me.btnF5, "　")
            Me.ttipDescription.SetToolTip(Me.btnF6, "環境設定画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF7, "操作者 追加･削除画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF8, "パスワード変更画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF9, "郵便番号･住所取り込み画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF10, "　")
            Me.ttipDescription.SetToolTip(Me.btnF11, "バージョン情報を表示します")
            Me.ttipDescription.SetToolTip(Me.btnF12, "ログアウトします")

            'ストラクチャ以外のToolTip設定
            Me.ttipDescription.SetToolTip(Me.btnCalender, "管理日付選択用のカレンダーを表示します")

            'メニューボタンのToolTip設定
            Me.ttipDescription.SetToolTip(Me.btnEmployeeInput, "画面に遷移します")

            'ストラクチャ以外のToolTip設定
            Me.ttipDescription.SetToolTip(Me.txtNews, String.Format("{0}は{1}文字以下で入力してください", Me.lblNews.Text, Fix(255 / 2)))
            ' Both texts are built from the current label captions, so this must run after
            ' InitializeComponent has set them; the notice hint says Fix(255 / 2) = Fix(127.5) =
            ' 127 characters.
            Me.ttipDescription.SetToolTip(Me.txtSystemDate, String.Format("{0}は""yyyy/MM/dd""形式で入力してください", Me.lblSystemDateTitle.Text))

        Catch ex As Exception
            ' Rethrows so Menu_Load reports the failure and skips SetInfo and CheckLicense.
            Throw
        End Try

    End Sub

#Region "メニュー処理"

    '===============================================================================
    '  機能： 個別処理(社員登録)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnEmployeeInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeInput.Click

        Try

            ' Each menu button passes a fully qualified class name to ShowForm; a misspelt name
            ' only fails at click time, inside ShowForm.
            ShowForm("TellaNex.Personal.Employee.EmployeeInput")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(社員一覧)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnEmployeeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeList.Click

        Try

            ShowForm("TellaNex.Personal.Employee.EmployeeList")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(異動申請)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnTransferApplication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferApplication.Click

        Try

            ShowForm("TellaNex.Personal.Employee.TransferApplication")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(配属申請)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnSectionApplication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSectionApplication.Click

        Try

            ShowForm("TellaNex.Personal.Employee.SectionApplication")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(申請状況確認)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnSituationConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSituationConfirm.Click

        Try

            ShowForm("TellaNex.Personal.Employee.SituationConfirm")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(異動決定)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnTransferDecision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferDecision.Click

        Try

            ShowForm("TellaNex.Personal.Employee.TransferDecision")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(経歴入力)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnDutyHistoryInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDutyHistoryInput.Click

        Try

            ShowForm("TellaNex.Personal.Employee.DutyHistoryInput")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

    '===============================================================================
    '  機能： 個別処理(部署編集)
    '
    '  機能説明： 
    '===============================================================================
    Private Sub btnSectionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSectionEdit.Click

        Try

            ShowForm("TellaNex.Personal.Employee.SectionEdit")

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, FormTitle, 100)

        End Try

    End Sub

#End Region

#Region "設定処理"

    '===============================================================================
    '  機能： 初期表示設定処理
    '
    '  機能説明： TextBoxへの表示を設定
    '===============================================================================
    Private Sub SetInfo()
        ' Loads the notice from environment record 20 into the box at startup; a failure is
        ' rethrown to Menu_Load.
        Dim dr As DataRow = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing

        Try

            '初期化
            mtEnvironmentB = New mtEnvironmentB

            'お知らせ情報の取得
            dr = mtEnvironmentB.GetAccountInfo(20D)

            ' ToString turns the column value into the display text; the box keeps its designer
            ' ReadOnly state until F3 unlocks it.
            Me.txtNews.Text = dr.Item("EnvironmentSet").ToString

        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
            mtEnvironmentB = Nothing
        End Try

    End Sub

    '===============================================================================
    '  機能： ライセンスチェックを行う
    '
    '  引数： なし
    '
    '  機能説明： 
    '===============================================================================
    Private Sub CheckLicense(ByVal isTrialCountUp As Boolean)

        ' Builds a new LicenseAttestation, puts it in free mode and then, in Finally, copies its
        ' data into the title and m_loginInfo; the parameter is not read here.
        Dim dr As DataRow = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing

        Try

            ' Two line breaks before "F10" push the key name to the bottom of the button and leave
            ' the caption area empty.
            Me.btnF10.Text = String.Format("{0}{0}F10", ControlChars.CrLf)
            ' Detaches btnF10_Click from the button's Click event, so once the first CheckLicense
            ' has run, clicking F10 no longer opens the license entry screen.
            RemoveHandler btnF10.Click, New EventHandler(AddressOf btnF10_Click)

            ' If this constructor throws, m_licenseAttestation keeps the instance from the
            ' previous call, which GetLicenseDays then reads again.
            m_licenseAttestation = New TellaNex.Common.LicenseAttestation
            m_licenseAttestation.SetLicenseFree()

        Catch ex As LicenseException
            ' A LicenseException disables the whole button panel before being rethrown, so the
            ' user can no longer open any screen from the menu.
            Me.pnlButtons.Enabled = False
            Throw
        Catch ex As Exception
            Throw
        Finally

            ' Runs even when the attestation failed, so the title and license fields still reflect
            ' whatever instance is held; an exception thrown here replaces the original one.
            GetLicenseDays()

            dr = Nothing
            mtEnvironmentB = Nothing

        End Try

    End Sub

    '===============================================================================
    '  機能： ライセンス情報の取得
    '
    '  引数： なし
    '
    '  機能説明： ライセンス情報の取得
    '===============================================================================
    Private Sub GetLicenseDays()

        ' Sets the window title and the LicenseType, LicenseNo, Licenser and TimeLimit fields of
        ' m_loginInfo by license type; with no attestation held it changes nothing.
        Dim limitStartFrequency As Integer
        Dim limitDays As Long

        Try

            If m_licenseAttestation IsNot Nothing Then

                m_loginInfo.LicenseType = m_licenseAttestation.LicenseType

                '実行ファイルの制限
                Select Case m_licenseAttestation.LicenseType
                    Case LicenseTypeKind.TRIAL
                        '体験版
                        Me.Text = String.Format("{0}   (試用版)", My.Application.Info.Title)

                        ' Remaining allowance as limit minus used: with LimitDays 30,
                        ' TrialLapsedDays 12, LimitStartFrequency 50 and TrialStartFrequency 20
                        ' this gives 18 days and 30 starts, and TimeLimit reads "18日間。もしくは、30回起動".
                        limitDays = m_licenseAttestation.LimitDays - m_licenseAttestation.TrialLapsedDays
                        limitStartFrequency = m_licenseAttestation.LimitStartFrequency - m_licenseAttestation.TrialStartFrequency
                        m_loginInfo.LicenseNo = "-"
                        m_loginInfo.Licenser = "-"
                        m_loginInfo.TimeLimit = String.Format("{0}日間。もしくは、{1}回起動", limitDays, limitStartFrequency)
                    Case LicenseTypeKind.FORMAL
                        '正式
                        Me.Text = My.Application.Info.Title

                        m_loginInfo.LicenseNo = m_licenseAttestation.LicenseNo
                        m_loginInfo.Licenser = m_licenseAttestation.UserName
                        ' Formal and monitor licenses differ only in the title suffix; both show
                        ' the license number, user name and end date.
                        m_loginInfo.TimeLimit = String.Format("{0}まで", m_licenseAttestation.LicenseValidityTo)
                    Case LicenseTypeKind.MONITOR
                        'モニター版(現在は、モニター版と正式の違いはない)
                        Me.Text = String.Format("{0}   (モニター版)", My.Application.Info.Title)

                        m_loginInfo.LicenseNo = m_licenseAttestation.LicenseNo
                        m_loginInfo.Licenser = m_licenseAttestation.UserName
                        m_loginInfo.TimeLimit = String.Format("{0}まで", m_licenseAttestation.LicenseValidityTo)
                    Case LicenseTypeKind.NONE
                        'ライセンスが無い場合
                        Me.Text = My.Application.Info.Title

                        m_loginInfo.Licenser = String.Empty
                        ' With no license, the LicenseNo field carries the attestation's error
                        ' number as text, and Licenser and TimeLimit are emptied.
                        m_loginInfo.LicenseNo = m_licenseAttestation.ErrorNo.ToString()
                        m_loginInfo.TimeLimit = String.Empty
                    Case LicenseTypeKind.FREE
                        'フリー版
                        Me.Text = String.Format("{0}   (フリー版)", My.Application.Info.Title)

                        m_loginInfo.LicenseNo = "-"
                        m_loginInfo.Licenser = "-"
                        m_loginInfo.TimeLimit = "-"
                End Select
            End If

        Catch ex As LicenseException
            ' Same handling as in CheckLicense: a license failure locks the button panel before
            ' rethrowing.
            Me.pnlButtons.Enabled = False
            Throw
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '===============================================================================
    '  機能： フォームの表示処理
    '
    '  機能説明： 
    '===============================================================================
    Private Function ShowForm(ByVal formClassName As String) As Object

        ' Opens a menu screen by class name: the displayed date is parsed into the login info, the
        ' menu is hidden, the instance is created by name, shown modally and disposed.
        Dim nextForm As Form = Nothing
        Dim loginInfo As String = Nothing

        Try

            'ログイン情報に表示している管理日付を設定して渡す
            m_loginInfo.SystemDate = DateTime.ParseExact(Me.txtSystemDate.Text, "yyyy/MM/dd", Nothing)
            ' Parsing happens before Hide, so a date that does not match yyyy/MM/dd raises
            ' FormatException while the menu is still visible, and the caller shows the message.
            loginInfo = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)

            Me.Hide()

            ' DirectCast throws InvalidCastException if the created object is not a Form.
            nextForm = DirectCast(StaticClassLibrary.CreateInstance(formClassName, loginInfo, FormTitle), Form)

            ' Returns the boxed DialogResult; the menu handlers ignore it.
            Return nextForm.ShowDialog

        Catch ex As Exception
            Throw
        Finally
            ' Restores the menu and disposes the child on both success and failure, so no hidden
            ' menu or undisposed form is left behind.
            Me.Visible = True

            If nextForm IsNot Nothing Then
                nextForm.Dispose()
                nextForm = Nothing
            End If
        End Try

    End Function

#End Region

#End Region

#End Region

End Class
