' Lets the user search applicant records by number range, entry-date range, kana names and
' address, shows the matches in a grid with a check-box column, and hands back the number of the
' one checked row. The constructors decrypt the login info, and Load then sets tooltips, clears
' the inputs, fills default search ranges and builds the empty grid. F5 validates the conditions
' and rebinds the grid to a freshly filled table. F12 demands exactly one checked row, stores its
' number, marks the result OK and closes, so the caller reads ShowDialog's return and then
' SelectedExamineeNo. Esc and F11 close with the result still Cancel.
Imports TellaNex.Common
Imports TellaNex.Common.Classes
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Exceptions
Imports TellaNex.Define.EnumDefine
Imports TellaNex.Business
Imports Smart.Common.ControlLibrary
Imports Smart.Common.ClassLibrary
''' <summary>
''' 採用者指定画面(TellaNex.Personal.Employee)
''' </summary>
Public Class EmploySearch

#Region " Enum "
    ''' <summary>
    ''' 検索結果グリッドの物理列名
    ''' </summary>
    Private Enum ViewPhyColumn
        ''' <summary>
        ''' Each member's ToString is used as a DataTable column name and as a grid column name, and
        ''' the grid is looked up by these names, so renaming a member changes both sides together.
        ''' </summary>
        RowState
        ExamineeNo
        EntryDate
        Name
        Address
    End Enum

    ''' <summary>
    ''' 検索結果グリッドの論理列名(見出し名)
    ''' </summary>
    Private Enum ViewLogColumn
        指定
        受付番号
        受付日
        氏名
        住所
    End Enum
#End Region

#Region " IFメンバー "
    ''' <summary>
    ''' 選択された受付Noを保持する。
    ''' </summary>
    Private m_examineeNO As Decimal = 0
#End Region

#Region " 自クラスメンバー "
    ''' <summary>
    ''' ShowDialog時の復帰値
    ''' </summary>
    Private m_result As DialogResult = Windows.Forms.DialogResult.Cancel
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">暗号化されたログイン情報</param>
    Public Sub New(ByVal loginInfo As String)

        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = DecryptLoginInfo(loginInfo)
    End Sub

    ''' <summary>
    ''' コンストラクタ(親フォームのタイトル情報あり)
    ''' </summary>
    ''' <param name="loginInfo">暗号化されたログイン情報</param>
    ''' <param name="ownerFormTitle">親フォームのタイトル</param>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)

        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = DecryptLoginInfo(loginInfo)

        ' Set here, before Load runs, so that SetToolTip can name the parent screen in the Esc
        ' button's tooltip.
        MyBase.OwnerFormTitle = ownerFormTitle
    End Sub
#End Region

#Region " プロパティ "
    ''' <summary>
    ''' 選択された受付NoをgetするためのProperty
    ''' </summary>
    Public ReadOnly Property SelectedExamineeNo() As Decimal
        Get
            ' Stays 0 unless F12 succeeded; it is reset to 0 at the start of every F12 attempt, so
            ' a rejected attempt leaves 0.
            Return m_examineeNO
        End Get
    End Property
#End Region

#Region " オーバーライドメソッド(ShowDialog) "
    ''' <summary>
    ''' オーバーライドメソッド(ShowDialog)
    ''' </summary>
    Public Overloads Function ShowDialog() As DialogResult
        ' The base dialog result is ignored; m_result starts as Cancel and only the F12 path sets
        ' it to OK, so closing by Esc, F11 or the window itself reports Cancel.
        MyBase.ShowDialog()
        Return Me.m_result
    End Function
#End Region

#Region " イベントハンドラー "


#Region " コントロールイベント "
    ''' <summary>
    ''' Load処理
    ''' </summary>
    Private Sub EntrySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: ClearFormView empties the text boxes and unbinds the grid, so the default
        ' ranges must be written after it, and the grid must be rebuilt last because
        ' SearchExamineeData clones the table bound here.
        Try
            ' ToolTip設定
            Call SetToolTip()

            ' フォームView用コントロールのクリア
            Call ClearFormView()

            '検索条件にデフォルト値を設定する。
            Me.txtExamineeNoFrom.Text = CLng(1)
            ' Default range is the widest the checks accept: 1 to 9999999999, which is 10 digits
            ' and matches the 10-character limit stated in the tooltip.
            Me.txtExamineeNoTo.Text = CLng(9999999999)
            ' Date.MinValue and Date.MaxValue give "0001/01/01" and "9999/12/31", both exactly 10
            ' characters, so the default date range passes CheckLengthExceeds(10) and
            ' CheckNotDate.
            Me.txtEntryDateFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")
            Me.txtEntryDateTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")

            Call InitializeDataGridViewStyle()

        Catch ex As Exception
            ' Any failure during setup is shown as a message and the form still opens.
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' Validatedイベント(TextBoxKanaWidth)
    ''' </summary>
    ''' <remarks>指定された入力チェックをする。</remarks>
    Private Sub txtKanaWide_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFamilyNameKana.Validated, _
                txtFirstNameKana.Validated

        Dim txt As TextBox
        Try
            txt = CType(sender, TextBox)
            ' Trims the text, turns hiragana into katakana and then widens half-width characters,
            ' so "やまだ" and "ﾔﾏﾀﾞ" both become "ヤマダ" before the search uses them.
            txt.Text = StrConv(StrConv(txt.Text.Trim, VbStrConv.Katakana), VbStrConv.Wide)

        Catch ex As Exception
            ' If the conversion throws, the message is shown and the text box keeps its previous
            ' text.
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            txt = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Validatedイベント(TextBoxWide)
    ''' </summary>
    Private Sub txtWide_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtAddress.Validated

        Dim txt As TextBox
        Try
            txt = CType(sender, TextBox)
            ' Address input is trimmed and widened to full-width characters, the same form the
            ' kana boxes are put into.
            txt.Text = StrConv(txt.Text.Trim, VbStrConv.Wide)

        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            txt = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 操作ログ領域ListBoxを非表示にする。
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Enter, _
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
                                                                                dgvEmployInfo.Enter


        'ログの一覧を非表示にする
        lstInputLog.Visible = False

    End Sub

    ''' <summary>
    ''' フォーカス取得時、ToolTipの説明をステータスバーに表示する。
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Enter, _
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
                                                                                    txtExamineeNoFrom.Enter, _
                                                                                    txtExamineeNoTo.Enter, _
                                                                                    txtEntryDateFrom.Enter, _
                                                                                    txtEntryDateTo.Enter, _
                                                                                    txtFamilyNameKana.Enter, _
                                                                                    txtFirstNameKana.Enter, _
                                                                                    txtAddress.Enter

        ' Copies the focused control's tooltip into the status strip; buttons with a one-space
        ' tooltip therefore blank the status text instead of leaving the previous control's
        ' description.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))

    End Sub

#End Region

#Region " ボタンイベント "
    ''' <summary>
    ''' btnESC_Click
    ''' 本画面を閉じる。
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Try
            ' Closes without touching m_result, so the caller receives Cancel.
            Me.Close()
        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub
    ''' <summary>
    ''' btnF1_Click
    ''' 要望入力画面への遷移を行い、本画面は非表示とする。
    ''' </summary>
    Private Sub btnF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Try
            ' m_loginInfo holds the decrypted form, so it is encrypted again because RequestInput
            ' takes the same encrypted string this form's constructors take.
            Dim str As String = EncryptLoginInfo(m_loginInfo)
            Me.Hide()
            ' The child dialog is modal and disposed by Using when it returns.
            Using form2 As New RequestInput(str, Me.FormTitle)
                form2.ShowDialog()
            End Using
        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' In Finally so the form becomes visible again even when the child form fails to open.
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F5ボタン押下時の検索処理
    ''' </summary>
    Private Sub btnF5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF5.Click

        Try

            ' Any exception from a check stops the search before it runs, and the catch below
            ' shows its message.
            Call CheckBeforeSearch()

            Call SearchExamineeData()

        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' btnF11_Click
    ''' 本画面(採用者指定)を閉じる。
    ''' </summary>
    Private Sub btnF11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF11.Click
        Try
            ' Same as Esc: closes and leaves the result as Cancel.
            Me.Close()
        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' btnF12_Click
    ''' 指定された採用者の情報を引き渡し、採用者指定検索を閉じる。
    ''' </summary>
    ''' <remarks>指定は1件のみ許可する。</remarks>
    Private Sub btnF12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF12.Click
        Try
            ' Cleared first so a rejected attempt never leaves an earlier selection readable
            ' through SelectedExamineeNo.
            m_examineeNO = 0
            ' Throws unless exactly one row is checked; in that case the catch shows the message
            ' and the form stays open.
            Call CheckBeforeFormMove()

            For Each dgvr As DataGridViewRow In dgvEmployInfo.Rows
                ' Cells(0) is the check-box column and Cells(1) the applicant-number column,
                ' following the order columns are added in InitializeDataGridViewStyle.
                If CBool(dgvr.Cells(0).Value) Then
                    ' The number is held as text in the table, so CDec converts it; the check
                    ' above ensures only one row can match.
                    m_examineeNO = CDec(dgvr.Cells(1).Value)
                    m_result = DialogResult.OK
                    Exit For
                End If
            Next

            ' Closes only after m_result is OK, so ShowDialog returns OK along with the stored
            ' number.
            Me.Close()

        Catch ex As Exception
            Call Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub
#End Region

#End Region

#Region " privateメソッド "
    ''' <summary>
    ''' ToolTip設定
    ''' </summary>
    Private Sub SetToolTip()
        Try
            ' ファンクションボタン ToolTipテキスト設定

            'ESCボタン
            If Me.OwnerFormTitle = String.Empty Then
                ' With no parent title the Esc tooltip says it returns to the menu; otherwise it
                ' names the parent screen, e.g. "{title}画面に戻ります".
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            'F1ボタン要望
            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")

            '常時非活性ボタン
            Me.ttipDescription.SetToolTip(Me.btnF2, "　")
            ' Disabled buttons get a full-width space rather than nothing, so Control_Enter still
            ' writes a blank-looking text into the status strip.
            Me.ttipDescription.SetToolTip(Me.btnF3, "　")
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")

            'F5ボタン検索実行
            Me.ttipDescription.SetToolTip(Me.btnF5, "採用者データを検索します")

            '常時非活性ボタン
            Me.ttipDescription.SetToolTip(Me.btnF6, "　")
            Me.ttipDescription.SetToolTip(Me.btnF7, "　")
            Me.ttipDescription.SetToolTip(Me.btnF8, "　")
            Me.ttipDescription.SetToolTip(Me.btnF9, "　")
            Me.ttipDescription.SetToolTip(Me.btnF10, "　")

            'F11ボタンキャンセル
            Me.ttipDescription.SetToolTip(Me.btnF11, "ｷｬﾝｾﾙして社員登録画面に戻ります")

            'F12ボタン選択
            Me.ttipDescription.SetToolTip(Me.btnF12, "選択して社員登録画面に戻ります")


            ' ユーザーコントロール ToolTipテキスト設定

            ' Textboxコントロール

            '検索条件
            '受付No
            Me.ttipDescription.SetToolTip(Me.txtExamineeNoFrom, String.Format("必須項目です。{0}(開始)は{1}文字以下で入力してください", _
                                                                Me.lblApplicantNoTitle.Text, 10))
            ' The 10 in these tooltips is the same limit the default number range uses (9999999999
            ' is 10 digits).
            Me.ttipDescription.SetToolTip(Me.txtExamineeNoTo, String.Format("必須項目です。{0}(終了)は{1}文字以下で入力してください", _
                                                                Me.lblApplicantNoTitle.Text, 10))

            '受付日
            Me.ttipDescription.SetToolTip(Me.txtEntryDateFrom, String.Format("必須項目です。{0}(開始)は{1}文字以下で入力してください", _
                                                                Me.lblEntryDateTitle.Text, 10))
            Me.ttipDescription.SetToolTip(Me.txtEntryDateTo, String.Format("必須項目です。{0}(終了)は{1}文字以下で入力してください", _
                                                            Me.lblEntryDateTitle.Text, 10))

            'フリガナ
            Me.ttipDescription.SetToolTip(Me.txtFamilyNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                                Me.lblNameKanaTitle.Text, Me.lblFamilyNameTitle.Text, Fix(40 / 2)))
            ' Fix(40 / 2) gives 20, so the kana tooltips show 20 characters, while
            ' CheckBeforeSearch passes 40 to CheckLengthExceeds.
            Me.ttipDescription.SetToolTip(Me.txtFirstNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                                Me.lblNameKanaTitle.Text, Me.lblFirstNameTitle.Text, Fix(40 / 2)))

            '住所
            Me.ttipDescription.SetToolTip(Me.txtAddress, String.Format("{0}は{1}文字以下で入力してください", _
                                                                Me.lblAddressTitle.Text, Fix(68) / 2))

        Catch ex As Exception
            ' Rethrown so the Load handler's catch shows the message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタン押下時の入力チェック
    ''' </summary>
    Private Sub CheckBeforeSearch()

        Dim logic As CheckLibrary = Nothing

        Try

            ' The checker is given the tooltip component; it is disposed in Finally whether the
            ' checks pass or throw.
            logic = New CheckLibrary(Me.ttipDescription)

            '受付No(開始)
            logic.CheckNotInput(Me.txtExamineeNoFrom)
            ' Presence is checked before the numeric format, so an empty box fails on the first
            ' check and is not reported as non-numeric.
            logic.CheckNotNumeric(Me.txtExamineeNoFrom, String.Format("{0}(開始)", Me.lblApplicantNoTitle.Text))

            '受付No(終了)
            logic.CheckNotInput(Me.txtExamineeNoTo)
            ' Both ends are validated before the range check, so CheckGreater only sees inputs
            ' that already passed the number checks.
            logic.CheckNotNumeric(Me.txtExamineeNoTo, String.Format("{0}(終了)", Me.lblApplicantNoTitle.Text))

            '受付No(開始)>(終了)
            logic.CheckGreater(Me.txtExamineeNoFrom, Me.txtExamineeNoTo, lblApplicantNoTitle.Text)

            '受付日(開始)
            logic.CheckNotInput(Me.txtEntryDateFrom)
            ' 10 characters is exactly the "yyyy/MM/dd" form, e.g. "0001/01/01".
            logic.CheckLengthExceeds(Me.txtEntryDateFrom, CShort(10))
            logic.CheckNotDate(Me.txtEntryDateFrom, String.Format("{0}(開始)", Me.lblEntryDateTitle.Text))

            '受付日(終了)
            logic.CheckNotInput(Me.txtEntryDateTo)
            logic.CheckLengthExceeds(Me.txtEntryDateTo, CShort(10))
            ' The date range check follows, after both dates have passed the presence, length and
            ' date checks.
            logic.CheckNotDate(Me.txtEntryDateTo, String.Format("{0}(終了)", Me.lblEntryDateTitle.Text))

            '受付日(開始)>(終了)
            logic.CheckGreater(Me.txtEntryDateFrom, Me.txtEntryDateTo, Me.lblEntryDateTitle.Text)

            'フリガナ
            logic.CheckLengthExceeds(Me.txtFamilyNameKana, CShort(40))
            ' Kana and address fields are optional, so only their length is checked and empty
            ' input passes.
            logic.CheckLengthExceeds(Me.txtFirstNameKana, CShort(40))

            '住所
            logic.CheckLengthExceeds(Me.txtAddress, CShort(68))

        Catch ex As InputItemCheckException
            ' Both catches rethrow unchanged; btnF5_Click shows the message.
            Throw

        Catch ex As Exception
            Throw

        Finally
            If Not logic Is Nothing Then
                ' Runs on both success and failure, so the checker is released even when a check
                ' throws.
                logic.Dispose()
            End If
            logic = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 社員登録への遷移時、チェック
    ''' </summary>
    Private Sub CheckBeforeFormMove()
        Try
            '指定チェック
            If GetCheckedCount() <> 1 Then
                ' Zero checked rows and two or more both fail here; the exception is tied to the
                ' grid control.
                Throw New InputItemCheckException(Me.dgvEmployInfo, "1件指定してください")
            End If
        Catch ex As InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 採用者のデータを検索する。
    ''' </summary>
    Private Sub SearchExamineeData()

        Dim dtResult As DataTable = Nothing
        Dim dtm As DataTable = Nothing
        Dim dtLogic As dtExamineeB = Nothing
        Dim drSelectResult As DataRow

        Try

            ' Clone copies only the schema of the currently bound table, so each search starts
            ' from an empty table with the MakeEntryTable columns; the grid must already be bound
            ' to a DataTable, which Load ensures.
            dtResult = CType(Me.dgvEmployInfo.DataSource, DataTable).Clone()
            dtResult.DefaultView.AllowDelete = False
            dtResult.DefaultView.AllowNew = False

            dtLogic = New dtExamineeB

            ' Slashes are stripped from the dates before the call, e.g. "0001/01/01" becomes
            ' "00010101"; the two enum values are fixed filters sent with every search.
            dtm = dtLogic.SearchExamineeInfo(CDec(txtExamineeNoFrom.Text), CDec(Me.txtExamineeNoTo.Text), _
                                             Me.txtEntryDateFrom.Text.Replace("/", String.Empty), Me.txtEntryDateTo.Text.Replace("/", String.Empty), _
                                             FormatLIKEString(Me.txtFamilyNameKana.Text), FormatLIKEString(Me.txtFirstNameKana.Text), FormatLIKEString(Me.txtAddress.Text), _
                                             EmployCheck.済, AddressClass.既)

            For Each dr As DataRow In dtm.Rows

                drSelectResult = dtResult.NewRow()

                ' Every result row starts unchecked, so GetCheckedCount is 0 until the user ticks
                ' a box.
                drSelectResult(ViewPhyColumn.RowState.ToString) = False '指定用のFlagを立てる。(初期値:False)

                With dr
                    drSelectResult(ViewPhyColumn.ExamineeNo.ToString) = .Item("ExamineeNO").ToString()     '受付Noをセット
                    ' The stored yyyyMMdd text is shown in the same slash form the date boxes use.
                    drSelectResult(ViewPhyColumn.EntryDate.ToString) = ConvertUtility.ConvertDate(.Item("EntryDate").ToString, "yyyyMMdd", "yyyy/MM/dd")    '受付日をセット
                    ' Family and first names are joined with two half-width spaces between them.
                    drSelectResult(ViewPhyColumn.Name.ToString) = String.Format("{0}  {1}", .Item("FamilyName"), .Item("FirstName"))     '氏名をセット
                    ' The 住所 column shows only the City value of each record.
                    drSelectResult(ViewPhyColumn.Address.ToString) = .Item("City").ToString()    '市区町村をセット
                End With

                dtResult.Rows.Add(drSelectResult)
            Next

            ' Marks the added rows as unchanged, so the bound table starts with no pending
            ' additions.
            dtResult.AcceptChanges()

            dgvEmployInfo.DataSource = dtResult

            ' Rebinding can change column widths, so the name and address widths are set again
            ' after every search.
            Call InitializeColumnWidth()

            ' The grid is a tab stop only when it has rows, so keyboard navigation skips an empty
            ' result.
            If 0 < dtResult.Rows.Count Then
                Me.dgvEmployInfo.TabStop = True
            Else
                Me.dgvEmployInfo.TabStop = False
            End If

            ' "###,##0" adds thousand separators, e.g. 1234 rows shows "1,234 件" and none shows "0
            ' 件".
            Me.lblSearchResult.Text = String.Format("{0} 件", dtResult.Rows.Count.ToString("###,##0"))

        Catch ex As Exception
            Throw

        Finally

            If Not dtResult Is Nothing Then
                dtResult.Dispose()
                dtResult = Nothing
            End If

            If Not dtm Is Nothing Then
                dtm.Dispose()
                dtm = Nothing
            End If

            dtLogic = Nothing
            drSelectResult = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 一覧の情報を保持するためのDataTableを準備する。
    ''' </summary>
    ''' <returns>一覧の情報を保持するためのDataTable</returns>
    ''' <remarks>Columns名は物理名にて登録</remarks>
    Private Function MakeEntryTable() As DataTable

        Try

            Using dt As New DataTable("dtExaminee")

                ' Only this column is typed Boolean so it can bind to the check-box column; the
                ' other four are left at the default String type.
                dt.Columns.Add(ViewPhyColumn.RowState.ToString, GetType(Boolean))              'Grid選択列

                ' Column names equal the ViewPhyColumn names, which SearchExamineeData uses when
                ' filling rows.
                dt.Columns.Add(ViewPhyColumn.ExamineeNo.ToString)  'Grid受付Noの値を保持

                dt.Columns.Add(ViewPhyColumn.EntryDate.ToString)   'Grid受付日の値を保持

                dt.Columns.Add(ViewPhyColumn.Name.ToString)        'Grid氏名の値を保持

                dt.Columns.Add(ViewPhyColumn.Address.ToString)     'Grid住所の値を保持

                Return dt

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 指定数を返す。
    ''' </summary>
    ''' <returns>指定数</returns>
    Private Function GetCheckedCount() As Integer

        Dim i As Integer = 0

        Try

            ' Counts rows whose first cell, the check-box column, is True; btnF12 accepts only
            ' when this is exactly 1.
            For Each dgvr As DataGridViewRow In Me.dgvEmployInfo.Rows
                If CBool(dgvr.Cells(0).Value) Then
                    i += 1
                End If
            Next

            Return i

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 採用者検索結果一覧初期化
    ''' </summary>
    Private Sub InitializeDataGridViewStyle()

        Dim dt As DataTable = Nothing

        Try
            With dgvEmployInfo.Columns
                If 0 < .Count Then
                    ' Existing columns are removed first so a repeated call does not add the five
                    ' columns twice.
                    .Clear()
                End If

                ' Columns are added in the order check box, number, date, name, address; btnF12
                ' and GetCheckedCount index cells by this order.
                .Add(MakeDataGridViewCheckBoxColumn(ViewPhyColumn.RowState.ToString, _
                                       ViewLogColumn.指定.ToString, 50, _
                                       False, _
                                       True, _
                                       DataGridViewTriState.False, _
                                       True, _
                                       DataGridViewColumnSortMode.Automatic, _
                                       String.Empty))

                .Add(MakeDataGridViewTextBoxColumn(ViewPhyColumn.ExamineeNo.ToString, _
                                       ViewLogColumn.受付番号.ToString, 90, _
                                       True, _
                                       True, _
                                       DataGridViewContentAlignment.MiddleRight, _
                                       DataGridViewTriState.False, _
                                       True, _
                                       DataGridViewColumnSortMode.Automatic, _
                                       32767, _
                                       String.Empty))

                .Add(MakeDataGridViewTextBoxColumn(ViewPhyColumn.EntryDate.ToString, _
                                       ViewLogColumn.受付日.ToString, 90, _
                                       True, _
                                       True, _
                                       DataGridViewContentAlignment.MiddleCenter, _
                                       DataGridViewTriState.False, _
                                       True, _
                                       DataGridViewColumnSortMode.Automatic, _
                                       32767, _
                                       String.Empty))

                .Add(MakeDataGridViewTextBoxColumn(ViewPhyColumn.Name.ToString, _
                                       ViewLogColumn.氏名.ToString, 200, _
                                       True, _
                                       True, _
                                       DataGridViewContentAlignment.MiddleLeft, _
                                       DataGridViewTriState.NotSet, _
                                       True, _
                                       DataGridViewColumnSortMode.Automatic, _
                                       32767, _
                                       String.Empty))

                .Add(MakeDataGridViewTextBoxColumn(ViewPhyColumn.Address.ToString, _
                                       ViewLogColumn.住所.ToString, 250, _
                                       True, _
                                       True, _
                                       DataGridViewContentAlignment.MiddleLeft, _
                                       DataGridViewTriState.NotSet, _
                                       False, _
                                       DataGridViewColumnSortMode.Automatic, _
                                       32767, _
                                       String.Empty))
            End With

            ' Binds an empty table with the result schema, which SearchExamineeData later clones.
            dt = MakeEntryTable()
            dt.DefaultView.AllowNew = False
            dgvEmployInfo.DataSource = dt
            ' The grid starts as a non-tab-stop because it has no rows yet.
            dgvEmployInfo.TabStop = False

        Catch ex As Exception
            Throw

        Finally

            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' 一覧初期化後、列幅を再設定する。
    ''' </summary>
    Private Sub InitializeColumnWidth()

        Try

            With Me.dgvEmployInfo
                ' Same widths as those given when the columns were created in
                ' InitializeDataGridViewStyle.
                .Columns(ViewPhyColumn.Name.ToString).Width = 200
                .Columns(ViewPhyColumn.Address.ToString).Width = 250
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' フォームView用コントロールのクリア
    ''' </summary>
    Private Sub ClearFormView()

        '検索条件
        Me.txtExamineeNoFrom.Clear()
        Me.txtExamineeNoTo.Clear()
        Me.txtEntryDateFrom.Clear()
        Me.txtEntryDateTo.Clear()
        Me.txtFamilyNameKana.Clear()
        Me.txtFirstNameKana.Clear()
        Me.txtAddress.Clear()

        Me.lblSearchResult.Text = String.Empty
        ' Unbinding leaves the grid without a DataTable, so InitializeDataGridViewStyle must run
        ' before any search; Load calls it last.
        Me.dgvEmployInfo.DataSource = Nothing

    End Sub
#End Region

End Class
