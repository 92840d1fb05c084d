' Shows a dialog where the user picks an XML license file and registers it against the current
' environment. The constructor decrypts the login info and keeps the solution and system names.
' The Reference button fills the path box. F11 first validates the path. It then reads the
' environment and client numbers from account info and passes them to LicenseAttestation with the
' file path. On success it sets m_entry and closes. The Esc handler turns m_entry into m_result,
' which the shadowed ShowDialog returns instead of the base result.
Imports TellaNex.Common
Imports TellaNex.Common.Classes
Imports TellaNex.Common.Reports
Imports TellaNex.Common.Utility
Imports TellaNex.Business
Imports CrystalDecisions.CrystalReports.Engine

Public Class LicenseFileEntry
    Inherits BaseForm

#Region "メンバー変数"
    ''' <summary>
    ''' Starts as Cancel, so closing the form without the Esc handler running reports Cancel.
    ''' </summary>
    Private m_result As DialogResult = Windows.Forms.DialogResult.Cancel
    ''' <summary>
    ''' Becomes True only after ImportDataFile returns without throwing in the F11 handler.
    ''' </summary>
    Private m_entry As Boolean
    Private m_solutionName As String
    Private m_systemName As String
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, ByVal solutionName As String, ByVal systemName As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
        Me.m_solutionName = solutionName
        Me.m_systemName = systemName
    End Sub
#End Region

#Region "ShowDialog"
    ''' <summary>
    ''' オーバーロードしたShowDialog
    ''' </summary>
    ''' <returns>DialogResult</returns>
    ''' <remarks></remarks>
    Public Shadows Function ShowDialog() As DialogResult
        ' Because this method uses Shadows, only callers holding a LicenseFileEntry reference get
        ' m_result. A call through a Form reference gets the base DialogResult.
        MyBase.ShowDialog()
        Return Me.m_result
    End Function
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' フォームロードイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LicenseFileImport_Load( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles Me.Load

        Try
            ' 各コントロールにToolTip設定
            SetToolTip()
        Catch ex As Exception
            ' SetToolTip rethrows its errors, so they end up here and are shown as a message
            ' instead of stopping the form from loading.
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
#End Region

#Region "参照ボタン(ボタン)"
    ''' <summary>
    ''' 参照ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReference_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles btnReference.Click

        Try
            ' Using disposes the dialog whether or not a file was chosen.
            Using dlg As New OpenFileDialog
                With dlg
                    .Title = "ライセンスファイル(Xml)を選択してください"
                    .AddExtension = True
                    .CheckPathExists = True
                    .Filter = "XMLファイル(*.xml)|*.xml"
                    .FilterIndex = 0

                    ' Cancelling the dialog leaves any existing path untouched.
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.txtLicenseFilePath.Text = dlg.FileName
                    End If
                End With
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
#End Region

#Region "ESC ボタン(ボタン)"
    ''' <summary>
    ''' ESC ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles btnEsc.Click

        Try
            ' Maps whether a registration has succeeded in this session to the result that
            ' ShowDialog hands back to the caller.
            If Me.m_entry Then
                Me.m_result = Windows.Forms.DialogResult.OK
            Else
                Me.m_result = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
#End Region

#Region "F1 ボタン(ボタン)"
    ''' <summary>
    ''' F1 ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles btnF1.Click

        Try
            ' The constructor decrypted the login info, so it is encrypted again here, because
            ' RequestInput takes the same encrypted form.
            Dim loginInfo As String = Classes.EncryptLoginInfo(Me.m_loginInfo)

            ' Hides this form while RequestInput is open modally.
            Me.Hide()

            Using frm As New RequestInput(loginInfo, Me.FormTitle)
                frm.ShowDialog()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' Runs in Finally so the form becomes visible again even if RequestInput throws.
            Me.Visible = True
        End Try

    End Sub
#End Region

#Region "F11 ボタン(ボタン)"
    ''' <summary>
    ''' F11 ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles btnF11.Click

        Try
            ' Reset first so that a failed attempt leaves m_entry False. Any exception from
            ' validation or import skips the rest of the block, shows a message, and keeps the
            ' form open for a retry.
            Me.m_entry = False

            ' 入力チェック
            CheckBeforeImport()

            ' データ登録
            ImportDataFile()

            Me.txtLicenseFilePath.Clear()

            If "完了しました" <> String.Empty Then
                ShowInformationMessage("完了しました", Me.FormTitle, 100)
            End If

            ' Reached only when both the check and the import succeeded.
            Me.m_entry = True

            Me.Close()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

#End Region

#Region "製品版ライセンス登録(ボタン)"
    ''' <summary>
    ''' Enterイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtFilePath_Enter( _
        ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles txtLicenseFilePath.Enter, btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, _
        btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter
        ' Copies the focused control's tooltip into the status strip, so the texts set in
        ' SetToolTip also act as status-bar help. Buttons given a full-width space tooltip show an
        ' effectively blank status.
        Me.tsslDescription.Text = ttipDescription.GetToolTip(sender)
    End Sub
#End Region

#Region "フォームにToolTip設定"
    ''' <summary>
    ''' フォームにToolTip設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        Try
            '----------------------------------------
            ' 戻るボタン
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")

            '----------------------------------------
            ' １行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")

            '----------------------------------------
            ' ２行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF2, "　")

            '----------------------------------------
            ' ３行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF3, "　")

            '----------------------------------------
            ' ４行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF4, "　")

            '----------------------------------------
            ' ５行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF5, "　")

            '----------------------------------------
            ' ６行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF6, "　")

            '----------------------------------------
            ' ７行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF7, "　")

            '----------------------------------------
            ' ８行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF8, "　")

            '----------------------------------------
            ' ９行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF9, "　")

            '----------------------------------------
            ' １０行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF10, "　")

            '----------------------------------------
            ' １１行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF11, "ライセンス登録を行い、メニューに戻ります")

            '----------------------------------------
            ' １２行目
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnF12, "　")

            '----------------------------------------
            ' 参照ボタン
            '----------------------------------------
            ttipDescription.SetToolTip(Me.btnReference, "ファイル選択ダイアログを表示します")

            '----------------------------------------
            ' 選択ファイルパス
            '----------------------------------------
            ttipDescription.SetToolTip(Me.txtLicenseFilePath, String.Format("必須項目です。{0}を入力してください", lblLicenseFilePathTitle.Text))

        Catch ex As Exception
            ' Rethrows to the Load handler, which displays the message.
            Throw
        End Try
    End Sub
#End Region

#Region "ライセンスファイル登録"
    ''' <summary>
    ''' ライセンスファイル登録
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ImportDataFile()
        ' Passed to the LicenseAttestation constructor without any assignment here, so it carries
        ' the Integer default of 0.
        Dim processCount As Integer
        Dim environmentNO As String
        Dim clientNO As String
        Dim env As mtEnvironmentB = Nothing
        Dim accounInfo As DataRow = Nothing
        Dim license As LicenseAttestation
        Dim companyCode As String

        Try
            env = New mtEnvironmentB

            ' The EnvironmentSet column of the row returned for 1 becomes the environment number.
            ' Reading it assumes GetAccountInfo returns a row.
            accounInfo = env.GetAccountInfo(1D)
            environmentNO = accounInfo("EnvironmentSet").ToString

            ' The same column of the row for 8 is used as the client number, which also feeds the
            ' company code.
            accounInfo = env.GetAccountInfo(8D)
            clientNO = accounInfo("EnvironmentSet").ToString()

            ' 会社コードを下４ケタにする
            If 4 < clientNO.Length Then
                companyCode = clientNO.Substring(clientNO.Length - 4)
            Else
                companyCode = clientNO
            End If

            ' The full client number goes to the constructor, while EntryLicense receives only the
            ' shortened company code together with the selected file path.
            license = New LicenseAttestation(Me.m_solutionName, Me.m_systemName, processCount, environmentNO, clientNO)
            license.EntryLicense(Me.txtLicenseFilePath.Text, companyCode)

        Catch ex As Exception
            ' Rethrows so btnF11_Click shows the error and does not mark the entry as done.
            Throw
        Finally
            ' Drops the references whether the import succeeded or failed.
            accounInfo = Nothing

            env = Nothing
        End Try
    End Sub
#End Region

#Region "データチェック"
    ''' <summary>
    ''' Validates input before import. Any exception raised here propagates to btnF11_Click, which
    ''' displays it and skips ImportDataFile.
    ''' </summary>
    Private Sub CheckBeforeImport()
        Try
            Dim checkLib As CheckLibrary = New CheckLibrary(ttipDescription)

            ' 選択ファイルパス
            checkLib.CheckNotInput(Me.txtLicenseFilePath)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
