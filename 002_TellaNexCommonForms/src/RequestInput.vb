' A Windows form where an operator types a subject and a request, sees the date, their name, the
' calling screen's title and the sender phone and fax numbers filled in, and prints it all as a
' request sheet. The constructor decrypts the login info and keeps the calling screen's title.
' Load then sets the tooltips, clears every field and fills the labels, in that order, so the
' cleared labels are filled again. F12 copies the labels and text boxes into one report row and
' opens a modal preview, and Esc closes the form.
Imports Smart.Common.ControlLibrary
Imports Smart.Common.InheritFormLibrary
Imports Smart.Common.ClassLibrary
Imports Smart.Common.Crypto
Imports TellaNex.Define
Imports TellaNex.Common.Utility
Imports TellaNex.Business
Imports TellaNex.Common.Reports


Public Class RequestInput
    Inherits InputLogBaseForm

#Region " クラス変数の宣言"
    ''' <summary>
    ''' Title of the calling screen, passed to the constructor. It is used in the Esc tooltip, shown
    ''' in lblForm and printed as FormName.
    ''' </summary>
    Private m_ownerFormTitle As String
#End Region

#Region " コンストラクタ"


    ''' <summary>
    ''' The login info arrives as an encrypted string. Its decrypted OperatorID and OperatorName are
    ''' read later by SetInfo and by the F12 print.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)
        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        '暗号化（string)戻されたものを複合化してClassに入れる
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
        'クラス変数の初期化
        m_ownerFormTitle = ownerFormTitle


    End Sub

#End Region

#Region " Loadイベント"

    ''' <summary>
    ''' 要望入力フォーム　Loadイベント
    ''' </summary>
    ''' <param name="sender">このイベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント　データを格納している　EventArgs　オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub RequestInput_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The three steps run in order and share one handler, so a failure shows a message instead
        ' of ending the load. If SetInfo fails, the labels stay as ClearFormView left them.
        Try
            'ToolTipの設定
            SetToolTip()
            'フォームクリア
            ClearFormView()
            '初期表示
            SetInfo()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try

    End Sub


#End Region

#Region " Enterイベント"

    ''' <summary>
    ''' Enter時に入力ログ非表示を行う
    ''' </summary>
    ''' <param name="sender">このイベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント　データを格納している　EventArgs　オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter
        ' Hides the input log list whenever focus moves to a function key. Control_Enter handles
        ' the same button Enter events to update the status text.
        lstInputLog.Visible = False
    End Sub


#End Region

#Region " ファンクションキーイベント"

    ''' <summary>
    ''' Esc  終了イベント
    ''' </summary>
    ''' <param name="sender">このイベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント　データを格納している　EventArgs　オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' F12  印刷イベント
    ''' </summary>
    ''' <param name="sender">このイベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント　データを格納している　EventArgs　オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF12.Click
        'データパラメータ宣言
        Dim inputInfo As DataTable = Nothing
        Dim inputRow As DataRow = Nothing

        Try
            'ウエイトカーソル表示
            Me.Cursor = Cursors.WaitCursor
            'データパラメータ取得
            inputInfo = ReportTableSchema.rtRequestSheet.GetTableSchema
            'データセット
            inputRow = inputInfo.NewRow()

            ' Every value except OperatorID is read back from the displayed controls, so the sheet
            ' prints exactly what the form shows, including empty text boxes.
            inputRow.Item("OperatorID") = m_loginInfo.OperatorID
            inputRow.Item("OperatorName") = lblInputOperator.Text
            inputRow.Item("InputDate") = lblInputDate.Text
            inputRow.Item("Telephone") = lblTel.Text
            inputRow.Item("Fax") = lblFax.Text
            inputRow.Item("FormName") = lblForm.Text
            inputRow.Item("ItemName") = txtItem.Text
            inputRow.Item("Request") = txtRequest.Text

            ' The table holds exactly one row, so the report prints a single request sheet.
            inputInfo.Rows.Add(inputRow)

            'レポート設定
            Using Rpt As New TellaNex.Common.Reports.RequestSheet
                'レポートにデータセット
                Rpt.SetDataSource(inputInfo)
                'プレビュー表示
                Using prev As New ReportViewer

                    ' The cursor is reset before ShowDialog because the call blocks until the
                    ' preview is closed. Without this, the wait cursor would stay on the whole
                    ' time the preview is open.
                    prev.crvReportViewer.ReportSource = Rpt

                    '通常カーソル表示
                    Me.Cursor = Cursors.Default
                    'プレビュー表示
                    prev.ShowDialog()
                End Using
            End Using

        Catch ex As Exception
            '通常カーソル表示
            Me.Cursor = Cursors.Default
            ' An exception can occur before the reset inside the preview block, so the cursor is
            ' restored here too.
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            '後処理
            If inputInfo IsNot Nothing Then
                ' The table is disposed here, after the Using blocks have already disposed the
                ' report and the viewer that referenced it.
                inputInfo.Dispose()
                inputInfo = Nothing
            End If
            inputRow = Nothing
        End Try
    End Sub

#End Region

#Region " TextEnterイベント"

    ''' <summary>
    ''' Enter時に ToolTip表示を行う
    ''' </summary>
    ''' <param name="sender">このイベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント　データを格納している　EventArgs　オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtItem.Enter, txtRequest.Enter, btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter
        tsslDescription.Text = ttipDescription.GetToolTip(DirectCast(sender, Control))
    End Sub

#End Region

#Region " その他のメソッド"

    ''' <summary>
    ''' 各コントロールのToolTip 設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        Try
            'ファンクション部の設定
            ttipDescription.SetToolTip(btnEsc, String.Format("{0}画面に戻ります", m_ownerFormTitle))
            ' A full-width space is used as the tooltip for unused keys. Control_Enter then puts
            ' this space in the status strip instead of leaving the previous control's description
            ' there.
            ttipDescription.SetToolTip(btnF1, "　")
            ttipDescription.SetToolTip(btnF2, "　")
            ttipDescription.SetToolTip(btnF3, "　")
            ttipDescription.SetToolTip(btnF4, "　")
            ttipDescription.SetToolTip(btnF5, "　")
            ttipDescription.SetToolTip(btnF6, "　")
            ttipDescription.SetToolTip(btnF7, "　")
            ttipDescription.SetToolTip(btnF8, "　")
            ttipDescription.SetToolTip(btnF9, "　")
            ttipDescription.SetToolTip(btnF10, "　")
            ttipDescription.SetToolTip(btnF11, "　")
            ttipDescription.SetToolTip(btnF12, "要望書を出力します")

            '件名
            ttipDescription.SetToolTip(txtItem, "必須項目です。機能名を入力してください")

            '内容
            ttipDescription.SetToolTip(txtRequest, "必須項目です。要望内容を入力してください")

        Catch ex As Exception
            ' Rethrows the error so that the Load handler shows it to the user.
            Throw
        End Try
    End Sub

    '初期表示設定処理
    Private Sub SetInfo()

        Dim accountInfo As DataRow = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing

        Try
            '入力日
            lblInputDate.Text = Now.ToString("yyyy/MM/dd")
            '入力者
            lblInputOperator.Text = m_loginInfo.OperatorName
            '対象画面
            lblForm.Text = m_ownerFormTitle
            ' Fills the labels from the database.
            mtEnvironmentB = New mtEnvironmentB
            '発信元電話番号
            accountInfo = mtEnvironmentB.GetAccountInfo(8D)
            lblTel.Text = accountInfo.Item("EnvironmentSet").ToString
            '発信元ＦＡＸ番号
            accountInfo = mtEnvironmentB.GetAccountInfo(9D)
            lblFax.Text = accountInfo.Item("EnvironmentSet").ToString

        Catch ex As Exception
            Throw
        Finally
            '後処理

            accountInfo = Nothing
            mtEnvironmentB = Nothing

        End Try

    End Sub
    ''' <summary>
    ''' フォームクリア処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearFormView()

        ' Empties every label and both text boxes. Load calls this before SetInfo fills the labels
        ' again.
        Try

            '入力日クリア
            lblInputDate.Text = String.Empty
            '入力者クリア
            lblInputOperator.Text = String.Empty
            '対象画面クリア
            lblForm.Text = String.Empty
            '発信元電話番号クリア
            lblTel.Text = String.Empty
            '発信元ＦＡＸ番号クリア
            lblFax.Text = String.Empty
            '機能名クリア
            txtItem.Clear()
            '要望内容クリア
            txtRequest.Clear()

        Catch ex As Exception
            ' Rethrows the error so that the Load handler reports it.
            Throw
        End Try

    End Sub


#End Region



End Class
