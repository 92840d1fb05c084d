' Lets the user find employees by ranges and partial text, pick a section for each listed
' employee, and pass those picks to dtTransferApplicationB as new transfer-application rows. Load
' fills default search ranges and binds an empty DataTable to the grid. F5 validates the criteria
' and rebinds the grid to a fresh table whose rows are all marked Unchanged. The section search
' and clear buttons write straight into the bound DataRow, which marks it Modified, and
' UpdateSection uses that row state to choose which rows to save. F11 and F12 validate the
' application fields and save, F11 also closing the form, while F10 prints the listed employees.
Imports Smart.Common.ClassLibrary

''' <summary>
''' 初回配属申請クラス
''' </summary>
''' <remarks></remarks>
Public Class SectionApplication
    Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region " メンバー定数 "

#End Region

#Region " メンバー変数 "

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(loginInfo As String)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
    End Sub

    ''' <summary>
    ''' オーナーフォーム指定付コンストラクタ
    ''' </summary>
    ''' <param name="ownerFormTitle">オーナーフォームタイトル</param>
    ''' <remarks></remarks>
    Public Sub New(loginInfo As String, ownerFormTitle As String)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
        ' SetToolTip reads this title during Load to word the Esc and F11 tooltips, so it must be
        ' set here, before the form loads; left empty, those tooltips point back to the menu
        ' instead.
        MyBase.OwnerFormTitle = ownerFormTitle
    End Sub

#End Region

#Region "列挙「ViewPhyColumn」「ViewLogColumn"

    ''' <summary>
    ''' グリッドビュー列挙列(論理名)
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewLogColumn
        社員番号
        氏名
        生年月日
        性別
        電話番号
        部署
        社員ID
        部署ID
    End Enum

    ''' <summary>
    ''' グリッドビュー列挙属性(物理名)
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewPhyColumn
        ''' <summary>
        ''' Member order matters: the values 0 to 7 match the column positions built by
        ''' MakeSectionApplicationTable. The section buttons index the DataRow by these integers, so
        ''' SectionName is column 5 and SectionID is column 7, and reordering members without
        ''' reordering the table writes into the wrong columns.
        ''' </summary>
        EmployeeNo
        EmployeeName
        Birthday
        Sex
        Telephone
        SectionName
        ''' <summary>
        ''' EmployeeID feeds both the TransferID saved by UpdateSection and the ID list for the F10
        ''' report. SectionID stays empty until a section is picked for that row.
        ''' </summary>
        EmployeeID
        SectionID
    End Enum

#End Region

#Region " フォームイベント "

    ''' <summary>
    ''' フォームロードイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub SectionApplication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load order matters: tooltips come first, then ClearFormView empties every field and
        ' unbinds the grid, then the default ranges are written. InitializeDataGridViewStyle runs
        ' last and binds the empty table that the F5 search later clones. Any failure is shown as
        ' a message and the form stays open.
        Try
            ' 開始社員番号(数字:0(最小文字(数))、最大文字(英字):Z)を設定する
            Dim charMinNo As Char = "0"c
            ' The defaults give the widest employee-number range: "0" as the start and "Z"
            ' repeated to the employee-number length as the end, so a length of 6 gives "ZZZZZZ".
            ' The date fields get 0001/01/01 to 9999/12/31 from Date.MinValue and Date.MaxValue,
            ' where "/" in the format is the current culture's date separator.
            Dim charMaxNo As Char = "Z"c

            ' ツールチップを設定する
            SetToolTip()

            ' フォームのクリア
            ClearFormView()

            ' 開始社員番号(数字最小文字(数字)
            txtEmployeeNoFrom.Text = charMinNo

            ' 終了社員番号(数字最大文字(英字))
            Me.txtEmployeeNoTo.Text = CStr(charMaxNo).PadLeft(Common.Constants.LENGTH_EMPLOYEENO, charMaxNo)

            ' 生年月日(開始)
            Me.txtBirthdayFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")

            ' 生年月日(終了)
            Me.txtBirthdayTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")

            ' 入社生年月日(開始)
            Me.txtEntranceDateFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")

            ' 入社生年月日(終了)
            Me.txtEntranceDateTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")

            ' DataGridViewのスタイル設定
            InitializeDataGridViewStyle()

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

#End Region

#Region " Enter・Validatedイベント "

    ''' <summary>
    ''' 申請社員番号Enterイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub txtApplicationNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplicationNo.Enter

        ' Validatedイベントでテキストを比較する為にTagに以前のテキストを設定する
        Me.txtApplicationNo.Tag = Me.txtApplicationNo.Text

    End Sub

    ''' <summary>
    ''' 申請社員番号Validatedイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub txtApplicationNo_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplicationNo.Validated

        ' Looks up the entered applicant number and shows that employee's ID and name. The ID
        ' label is the value UpdateSection stores as ApplicationID.
        Dim drEmp As DataRow = Nothing
        Dim objDtEmp As Business.dtEmployeeB = Nothing

        ' Any exception from the lookup is shown as a message, and both labels then keep whatever
        ' they held before.
        Try
            ' 未入力の場合は処理を抜ける
            If (Me.txtApplicationNo.Text.Trim = String.Empty) Then
                ' Blank input leaves the applicant ID and name labels as they were; when GetInfo
                ' returns Nothing, they are cleared.
                Exit Sub
            End If

            ' Tagプロパティとテキストが異なる時にのみ実行（EnterイベントでTagプロパティ設定）
            If Me.txtApplicationNo.Tag Is Me.txtApplicationNo.Text Then
                Exit Sub
            End If

            ' BusinessLogicクラス生成
            objDtEmp = New Business.dtEmployeeB

            ' 入力された社員№の情報を取得する
            drEmp = objDtEmp.GetInfo(Me.txtApplicationNo.Text)

            ''社員情報が取得できた場合
            If Not (drEmp Is Nothing) Then
                ' 申請社員IDを画面にセットする
                Me.lblApplicationID.Text = drEmp.Item("EmployeeID").ToString

                ' 申請社員氏名を画面にセットする
                Me.lblApplicationName.Text = String.Format( _
                                                           "{0}　{1}", drEmp.Item("FamilyName").ToString _
                                                           , drEmp.Item("FirstName").ToString _
                                                         )
            Else
                ' Both labels are cleared when no employee matches, so an ID from an earlier
                ' lookup is not saved alongside a number that no longer belongs to it.
                Me.lblApplicationID.Text = String.Empty
                Me.lblApplicationName.Text = String.Empty
            End If

        Catch oExceptioin As Exception
            ' エラー処理
            Me.ShowExclamationMessage(oExceptioin.Message, Me.FormTitle, 100)
        Finally
            ' オブジェクト開放
            objDtEmp = Nothing
            drEmp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 社員番号Validatedイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub txtEmployeeNo_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtEmployeeNoFrom.Validated, txtEmployeeNoTo.Validated, txtApplicationNo.Validated

        ' Normalises the two employee-number range boxes and the applicant box each time the user
        ' leaves one: full-width characters become half-width, letters become lower case and
        ' half-width spaces are removed.
        Dim txt As Smart.Common.ControlLibrary.TextBox = Nothing

        ' The default end value written in Load is upper case, so it is lowered only after the
        ' user has entered and left that box.
        Try
            ' All three handled controls are this TextBox type; any other sender would make the
            ' cast throw, and the catch below shows that as a message.
            txt = DirectCast(sender, Smart.Common.ControlLibrary.TextBox)

            txt.Text = StrConv(StrConv(txt.Text.Trim, VbStrConv.Narrow, 0), VbStrConv.Lowercase, 0).Replace(" ", String.Empty)

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            txt = Nothing
        End Try

    End Sub

#End Region

#Region " Click  イベント "

    ''' <summary>
    ''' 雇用区分検索ボタンClickイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnEmploymentClassSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnEmploymentClassSearch.Click

        ' Opens the shared search dialog over mtEmploymentClass, listing EmploymentClassName in
        ' EmploymentClassID order. Only the chosen name is copied, because the employee search
        ' receives the employment class as name text.
        Dim fmSearchResult As System.Windows.Forms.DialogResult
        Dim strOrderText As String = String.Empty

        ' A cancelled dialog leaves the previous text untouched. Focus returns to the name box
        ' whether the dialog was confirmed or cancelled.
        Try
            ' 表示順文字列を生成
            strOrderText = String.Format("{0} ASC", "EmploymentClassID")

            ' 雇用区分検索フォーム生成
            Using fmSearch As New TellaNex.Common.Forms.SearchForm

                ' 検索フォーム起動
                fmSearchResult = fmSearch.ShowDialog("雇用区分", "mtEmploymentClass", _
                                                               New String() {"EmploymentClassName"}, _
                                                               New String() {"EmploymentClassID"}, strOrderText)

                ' 雇用区分が選択された場合
                If (fmSearchResult = Windows.Forms.DialogResult.OK) Then

                    ' 雇用区分名コントロールにデータをセット
                    txtEmploymentClassName.Text = fmSearch.SelectedText
                End If

                ' 雇用区分名コントロールへ移動を行う
                txtEmploymentClassName.Focus()

            End Using

        Catch oExceptioin As Exception
            ' エラー処理
            Me.ShowExclamationMessage(oExceptioin.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' 配属検索ボタンClickイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnSectionSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSectionSearch.Click

        ' Picks a section for the grid row that holds the first selected cell. The dialog lists
        ' SectionName1 to SectionName5 of mtSection, and the chosen text and SectionID go straight
        ' into the bound DataRow.
        Dim drSectionApplication As DataRow = Nothing

        ' If no cell is selected, the dialog still opens but the choice is discarded, because the
        ' check after it needs both OK and at least one selected cell.
        Try
            ' 選択座標取得用変数生成
            Dim iSelectedRowIndex As Integer

            '変数宣言
            Dim fmSearchResult As DialogResult
            Dim strOrderText As String

            ' 変数初期化
            fmSearchResult = System.Windows.Forms.DialogResult.None
            ' The sort string is "SectionName1 ASC, SectionName2 ASC, SectionName3 ASC,
            ' SectionName4 ASC, SectionName5 ASC", so the list is ordered by the first name
            ' column, with each later column breaking ties.
            strOrderText = String.Format("{0} ASC, {1} ASC, {2} ASC, {3} ASC, {4} ASC", _
                                         "SectionName1", _
                                         "SectionName2", _
                                         "SectionName3", _
                                         "SectionName4", _
                                         "SectionName5"
                                        )

            ' 部署検索フォーム生成
            Using fmSearch As New TellaNex.Common.Forms.SearchForm

                ' 検索フォーム起動
                fmSearchResult = fmSearch.ShowDialog("部署", "mtSection", _
                                                               New String() {"SectionName1", _
                                                                             "SectionName2", _
                                                                             "SectionName3", _
                                                                             "SectionName4", _
                                                                             "SectionName5"
                                                                            }, _
                                                               New String() {"SectionID"}, strOrderText)

                ' 部署が選択された場合
                If (fmSearchResult = Windows.Forms.DialogResult.OK) AndAlso (0 < Me.dgvSectionApplicationInfo.SelectedCells.Count) Then

                    ' 選択座標取得
                    iSelectedRowIndex = dgvSectionApplicationInfo.SelectedCells(0).RowIndex

                    ' 選択座標行のデータRow取得
                    drSectionApplication = DirectCast(dgvSectionApplicationInfo.Rows(iSelectedRowIndex).DataBoundItem, DataRowView).Row

                    ' データをDataTableに直接設定
                    drSectionApplication.Item(ViewPhyColumn.SectionName) = fmSearch.SelectedText
                    ' Writing through the DataRow works even though the SectionName grid column is
                    ' read-only. After the search's AcceptChanges the row is Unchanged, and this
                    ' write turns it Modified, which is what makes UpdateSection pick it up.
                    drSectionApplication.Item(ViewPhyColumn.SectionID) = fmSearch.SelectedValue

                End If

            End Using

        Catch oExceptioin As Exception
            ' エラー処理
            Me.ShowExclamationMessage(oExceptioin.Message, Me.FormTitle, 100)
        Finally
            ' オブジェクト開放
            drSectionApplication = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 配属クリアボタンClickイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnSectionClear_Click(sender As System.Object, e As System.EventArgs) Handles btnSectionClear.Click

        ' Empties the section of the row holding the first selected cell; with no selected cell
        ' nothing happens.
        Dim drSectionApplication As DataRow = Nothing

        Try

            ' 選択座標取得用変数生成
            Dim iSelectedRowIndex As Integer

            ' 選択座標取得
            If (0 < Me.dgvSectionApplicationInfo.SelectedCells.Count) Then

                ' 選択座標取得
                iSelectedRowIndex = dgvSectionApplicationInfo.SelectedCells(0).RowIndex

                ' 選択座標行のデータRow取得
                drSectionApplication = DirectCast(dgvSectionApplicationInfo.Rows(iSelectedRowIndex).DataBoundItem, DataRowView).Row

                ' データをDataTableに直接設定
                drSectionApplication.Item(ViewPhyColumn.SectionName) = String.Empty
                ' Clearing also leaves the row Modified; UpdateSection skips a row whose SectionID
                ' is empty, so a cleared row is not saved.
                drSectionApplication.Item(ViewPhyColumn.SectionID) = String.Empty
            End If

        Catch oExceptioin As Exception
            ' エラー処理
            Me.ShowExclamationMessage(oExceptioin.Message, Me.FormTitle, 100)
        Finally
            ' オブジェクト開放
            drSectionApplication = Nothing
        End Try

    End Sub

#End Region

#Region " ファンクション"

    ''' <summary>
    ''' エスケープボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnEsc.Click

        Try
            ' Section picks not yet saved with F11 or F12 live only in the grid's DataTable, so
            ' closing here discards them.
            Me.Close()

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' F1ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnF1.Click

        Try
            ' The login info decrypted in the constructor is encrypted again before being handed
            ' to RequestInput, the same string form this form's own constructors receive.
            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)

            ' 自分を非表示にする
            Me.Hide()

            ' RequestInput runs modally while this form is hidden, and Using disposes it once it
            ' closes.
            Using menuForm As New TellaNex.Common.Forms.RequestInput(loginInfo, Me.FormTitle)
                menuForm.ShowDialog()
            End Using

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' Visible is restored in Finally, so the form reappears even if creating or showing
            ' RequestInput failed.
            Me.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' F5ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnF5.Click

        ' Validation runs first. Any exception from it or from the search is shown below and stops
        ' the work, and the grid keeps its previous results because it is rebound only at the end
        ' of a successful search.
        Try
            '入力チェック
            CheckBeforeSearch()

            '社員異動申請社員情報検索処理
            SearchSectionApplicationData()

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' F10ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF10.Click

        ' Prints the employees currently listed in the grid. Their distinct IDs go to
        ' rtEmployeeReportB, whose returned table feeds the SectionApplicationEmployeeList report
        ' shown in a modal viewer.
        Dim dtReportData As DataTable = Nothing
        Dim intTargetEmployeeID() As Decimal = Nothing                      ' 対象_社員ID()
        Dim rtEmployeeReportB As Business.rtEmployeeReportB = Nothing       ' 社員一覧BusinessLogicクラス

        ' The wait cursor stays on while the report data loads and is reset just before the viewer
        ' opens, so the user gets a normal cursor inside the viewer.
        Try
            ' マウスカーソルを処理中の物に設定
            Me.Cursor = Cursors.WaitCursor

            ' データグリッドビューから対象の社員IDを取得
            intTargetEmployeeID = GetTargetEmployeeIDList()

            ' BusinessLogicクラス生成
            rtEmployeeReportB = New Business.rtEmployeeReportB(Me.m_loginInfo.OperatorID)

            ' 帳票出力
            dtReportData = rtEmployeeReportB.GetSectionApplicationEmployeeListData(intTargetEmployeeID)

            ' 帳票クラスにデータを設定
            Using crReport As New TellaNex.Personal.Employee.Reports.SectionApplicationEmployeeList

                ' The report gets the table by reference; that table is disposed in Finally, after
                ' the viewer has closed.
                crReport.SetDataSource(dtReportData)

                ' 帳票を表示 Using構文による オブジェクト破棄
                Using frmViewer As New TellaNex.Common.Forms.ReportViewer()
                    ' When the dialog closes, the nested Using blocks dispose the viewer first and
                    ' then the report.
                    frmViewer.crvReportViewer.ReportSource = crReport

                    ' マウスカーソルをもとに戻す
                    Me.Cursor = Cursors.Default

                    frmViewer.ShowDialog()
                End Using
            End Using

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' dtReportData is disposed whether printing succeeded or not; the business object is
            ' only released.
            If Not (dtReportData Is Nothing) Then dtReportData.Dispose() : dtReportData = Nothing

            ' オブジェクト破棄
            rtEmployeeReportB = Nothing
        End Try

        ' マウスカーソルをもとに戻す
        Try
            ' This sits outside the main Try, so the normal cursor also comes back when loading
            ' the data threw before the first reset.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' F11ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnF11.Click

        ' Saves the section picks and then closes the form. The question text is a fixed non-empty
        ' string, so confirmation is always asked, and only OK proceeds.
        Dim strConfirmMessage As String = "更新してよろしいですか？"
        Dim fmAns As DialogResult = System.Windows.Forms.DialogResult.OK

        Try
            ' 処理の実行確認 
            If (strConfirmMessage <> String.Empty) Then
                ' メッセージの表示
                fmAns = Me.ShowQuestionMessage(strConfirmMessage, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' OKが押されたとき処理を実行する
            If (fmAns = Windows.Forms.DialogResult.OK) Then

                '入力チェック
                CheckBeforeEntry()

                ' 更新処理の実行
                UpdateSection()

                ' This is reached only when CheckBeforeEntry and UpdateSection both returned
                ' without an exception. A failed check instead shows its message below and leaves
                ' the form open with the picks intact.
                Dim strbMessage As String = "完了しました"

                ' メッセージの表示
                If (strbMessage <> String.Empty) Then
                    Me.ShowInformationMessage(strbMessage, Me.FormTitle, 100)
                End If

                ' フォームを閉じる
                Me.Close()
            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            fmAns = System.Windows.Forms.DialogResult.None

        End Try

    End Sub

    ''' <summary>
    ''' F12ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnF12.Click

        ' Performs the same save as F11, but the form stays open. UpdateSection accepts the
        ' changes on the grid table after saving, so pressing F12 again without new picks sends no
        ' rows, yet the completion message is still shown.
        Dim fmAns As DialogResult = System.Windows.Forms.DialogResult.OK
        Dim strConfirmMessage As String = "更新してよろしいですか？"

        Try
            ' 処理の実行確認 
            If (strConfirmMessage <> String.Empty) Then
                ' メッセージの表示
                fmAns = Me.ShowQuestionMessage(strConfirmMessage, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' OKが押されたとき処理を実行する
            If (fmAns = Windows.Forms.DialogResult.OK) Then

                '入力チェック
                CheckBeforeEntry()

                ' 更新処理の実行
                UpdateSection()

                ' 完了メッセージを表示する
                Dim strbMessage As String = "完了しました"

                ' メッセージの表示
                If (strbMessage <> String.Empty) Then
                    Me.ShowInformationMessage(strbMessage, Me.FormTitle, 100)
                End If

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            fmAns = System.Windows.Forms.DialogResult.None
        End Try

    End Sub

#End Region

#Region " 入力ログコントロール"

    ''' <summary>
    ''' 入力ログ非表示イベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks>入力ログ候補を非表示にする</remarks>
    Private Sub flp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, _
                btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, _
                btnEmploymentClassSearch.Enter, dgvSectionApplicationInfo.Enter

        ' Hides the input-log candidate list when focus moves to a function key, the
        ' employment-class search button or the grid.
        Me.lstInputLog.Visible = False

    End Sub

    ''' <summary>
    ''' 入力ログ候補表示イベント
    ''' </summary>
    ''' <param name="sender">入力ログ候補を表示するコントロール</param>
    ''' <param name="e">イベント引数オブジェクト</param>
    ''' <remarks>入力ログ候補を表示する</remarks>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, _
                btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, _
                txtAddress.Enter, txtEmployeeNoFrom.Enter, txtEmployeeNoTo.Enter, _
                txtFamilyNameKana.Enter, txtFirstNameKana.Enter, _
                txtEntranceDateFrom.Enter, txtEntranceDateTo.Enter, txtBirthdayFrom.Enter, txtBirthdayTo.Enter, _
                txtEmploymentClassName.Enter, txtSchoolName.Enter, txtQualificationName.Enter, _
                btnEmploymentClassSearch.Enter, btnSectionSearch.Enter, dgvSectionApplicationInfo.Enter, _
                txtApplicationNo.Enter, txtApplicationDate.Enter, txtStartDate.Enter, _
                btnSectionClear.Enter, btnSectionClear.Enter
        ' ツールチップにそのコントロールの説明をセットする
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(DirectCast(sender, Control))

    End Sub

#End Region

#Region " Private メソッド "

    ''' <summary>
    ''' コントロールのツールチップを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        ' The status text is cleared first so nothing stale shows before a control takes focus.
        ' Control_Enter later copies each focused control's tooltip into this strip.
        Me.tsslDescription.Text = ""

        ' Unused keys get a full-width space as their tooltip, and F1 gets an empty one, so their
        ' status line looks blank when they are focused.
        Try
            ' オーナーフォーム名を設定する
            If Me.OwnerFormTitle = String.Empty Then
                ' With no owner title, the Esc tooltip names the menu; otherwise it names the
                ' owner screen. The F11 tooltip follows the same rule.
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("メニューに戻ります"))
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            ' F1ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF1, "")

            ' F2ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF2, "　")

            ' F3ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF3, "　")

            ' F4ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")

            ' F5ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF5, "社員データを検索します")

            ' F6ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF6, "　")

            ' F7ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF7, "　")

            ' F8ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF8, "　")

            ' F9ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF9, "　")

            ' F10ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF10, "社員一覧を発行します")

            ' F11ボタンの説明
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("データを登録し、メニューに戻ります"))
            Else
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("データを登録し、{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            ' F12ボタンの説明
            Me.ttipDescription.SetToolTip(Me.btnF12, "データを登録します")

            ' 雇用区分検索ボタン
            Me.ttipDescription.SetToolTip(Me.btnEmploymentClassSearch, String.Format("雇用区分を検索します"))

            ' 配属検索ボタン
            Me.ttipDescription.SetToolTip(Me.btnSectionSearch, String.Format("配属を検索します"))

            ' 配属クリアボタン
            Me.ttipDescription.SetToolTip(Me.btnSectionClear, String.Format("配属をクリアします"))

            ' 申請日
            Me.ttipDescription.SetToolTip(Me.txtApplicationDate, String.Format("必須項目です。{0}は""{1}""形式で入力してください", Me.lblApplicationDateTitle.Text, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))

            ' 申請社員
            Me.ttipDescription.SetToolTip(Me.txtApplicationNo, String.Format("必須項目です。{0}は{1}文字以下で入力してください", Me.lblApplicationNoTitle.Text, TellaNex.Common.Constants.LENGTH_EMPLOYEENO))

            ' 適用開始日
            Me.ttipDescription.SetToolTip(Me.txtStartDate, String.Format("必須項目です。{0}は""{2}""形式で入力してください", Me.lblStartDateTitle.Text, TellaNex.Common.Constants.LENGTH_EMPLOYEENO, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))

            ' 社員№（開始）・（終了）
            Me.ttipDescription.SetToolTip(Me.txtEmployeeNoFrom, String.Format("{0}(開始)は{1}文字以下で入力してください", Me.lblEmployeeNoTitle.Text, Common.Constants.LENGTH_EMPLOYEENO))
            Me.ttipDescription.SetToolTip(Me.txtEmployeeNoTo, String.Format("{0}(終了)は{1}文字以下で入力してください", Me.lblEmployeeNoTitle.Text, Common.Constants.LENGTH_EMPLOYEENO))

            ' 生年月日(開始)・(終了)
            Me.ttipDescription.SetToolTip(Me.txtBirthdayFrom, String.Format("必須項目です。{0}(開始)は""{2}""形式で入力してください", Me.lblBirthdayTitle.Text, Common.Constants.LENGTH_EMPLOYEENO, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))
            Me.ttipDescription.SetToolTip(Me.txtBirthdayTo, String.Format("必須項目です。{0}(終了)は""{2}""形式で入力してください", Me.lblBirthdayTitle.Text, Common.Constants.LENGTH_EMPLOYEENO, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))

            ' 入社生年月日(開始)・(終了)
            Me.ttipDescription.SetToolTip(Me.txtEntranceDateFrom, String.Format("必須項目です。{0}(開始)は""{2}""形式で入力してください", Me.lblEntranceDateTitle.Text, Common.Constants.LENGTH_EMPLOYEENO, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))
            Me.ttipDescription.SetToolTip(Me.txtEntranceDateTo, String.Format("必須項目です。{0}(終了)は""{2}""形式で入力してください", Me.lblEntranceDateTitle.Text, Common.Constants.LENGTH_EMPLOYEENO, Smart.Common.ClassLibrary.InputCheck.DispFormat_DateonlySlash))

            ' フリガナ　 
            Me.ttipDescription.SetToolTip(Me.txtFamilyNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", Me.lblNameKanaTitle.Text, Me.lblFamilyNameTitle.Text, Fix(Common.Constants.LENGTH_NAME / 2)))
            ' The kana, employment class, qualification, address and school tooltips show half of
            ' each length constant, truncated by Fix, so a constant of 41 would be shown as 20.
            Me.ttipDescription.SetToolTip(Me.txtFirstNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", Me.lblNameKanaTitle.Text, Me.lblFirstNameTitle.Text, Fix(Common.Constants.LENGTH_NAME / 2)))

            ' 雇用区分名　 
            Me.ttipDescription.SetToolTip(Me.txtEmploymentClassName, String.Format("{0}は{1}文字以下で入力してください", Me.lblEmploymentClassNameTitle.Text, Fix(Common.Constants.LENGTH_EMPLOYMENTCLASSNAME / 2)))

            ' 資格名　 
            Me.ttipDescription.SetToolTip(Me.txtQualificationName, String.Format("{0}は{1}文字以下で入力してください", Me.lblQualificationNameTitle.Text, Fix(Common.Constants.LENGTH_QUALIFICATIONNAME / 2)))

            ' 住所　
            Me.ttipDescription.SetToolTip(Me.txtAddress, String.Format("{0}は{1}文字以下で入力してください", Me.lblAddressTitle.Text, Fix(Common.Constants.LENGTH_ADDRESS / 2)))

            ' 学校名
            Me.ttipDescription.SetToolTip(Me.txtSchoolName, String.Format("{0}は{1}文字以下で入力してください", Me.lblSchoolNameTitle.Text, Fix(Common.Constants.LENGTH_SCHOOLNAME / 2)))

        Catch ex As Exception
            ' Rethrown so the Load handler shows the message; the rest of Load, including the
            ' default ranges and grid setup, is then skipped.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 検索前入力チェック
    ''' </summary>
    ''' <remarks>検索前に画面上で入力チェックを行う</remarks>
    Private Sub CheckBeforeSearch()

        ' Checks run in this order, and an exception from any check skips every later one, so only
        ' the first problem is reported and btnF5_Click never reaches the search.
        Dim objCheck As TellaNex.Common.CheckLibrary = Nothing

        Try
            objCheck = New TellaNex.Common.CheckLibrary(Me.ttipDescription)

            ' 社員番号 から 社員番号 桁数設定でチェック
            objCheck.CheckLengthExceeds(Me.txtEmployeeNoFrom, Common.Constants.LENGTH_EMPLOYEENO)
            objCheck.CheckLengthExceeds(Me.txtEmployeeNoTo, Common.Constants.LENGTH_EMPLOYEENO)

            ' 社員番号 大小関係チェック
            objCheck.CheckGreater(Me.txtEmployeeNoFrom, Me.txtEmployeeNoTo, Me.lblEmployeeNoTitle.Text)

            ' 生年月日開始
            objCheck.CheckNotInput(Me.txtBirthdayFrom)
            ' Each date field is checked for input before it is checked as a date, and each
            ' From/To pair is compared only after both halves have passed.
            objCheck.CheckNotDate(Me.txtBirthdayFrom, String.Format("{0}(開始)", Me.lblBirthdayTitle.Text))

            ' 生年月日終了
            objCheck.CheckNotInput(Me.txtBirthdayTo)
            objCheck.CheckNotDate(Me.txtBirthdayTo, String.Format("{0}(終了)", Me.lblBirthdayTitle.Text))

            ' 生年月日 大小関係チェック
            objCheck.CheckGreater(Me.txtBirthdayFrom, Me.txtBirthdayTo, Me.lblBirthdayTitle.Text)

            ' 入社生年月日開始
            objCheck.CheckNotInput(Me.txtEntranceDateFrom)
            objCheck.CheckNotDate(Me.txtEntranceDateFrom, String.Format("{0}(開始)", Me.lblEntranceDateTitle.Text))

            ' 入社生年月日終了
            objCheck.CheckNotInput(Me.txtEntranceDateTo)
            objCheck.CheckNotDate(Me.txtEntranceDateTo, String.Format("{0}(終了)", Me.lblEntranceDateTitle.Text))

            ' 入社生年月日 大小関係チェック
            objCheck.CheckGreater(Me.txtEntranceDateFrom, Me.txtEntranceDateTo, Me.lblEntranceDateTitle.Text)

            ' フリガナ(全角20文字)
            objCheck.CheckLengthExceeds(Me.txtFamilyNameKana, 40)

            ' フリガナ(全角20文字)
            objCheck.CheckLengthExceeds(Me.txtFirstNameKana, 40)

            ' 雇用区分名
            objCheck.CheckLengthExceeds(Me.txtEmploymentClassName, 40)

            ' 住所
            objCheck.CheckLengthExceeds(Me.txtAddress, 68)

            ' 学校名
            objCheck.CheckLengthExceeds(Me.txtSchoolName, 40)

            ' 資格名
            objCheck.CheckLengthExceeds(Me.txtQualificationName, 40)

        Catch oException1 As Common.Exceptions.InputItemCheckException
            ' Both catches rethrow unchanged; Finally disposes the check object on every path.
            Throw

        Catch oException As Exception
            Throw

        Finally
            If Not objCheck Is Nothing Then objCheck.Dispose()
            objCheck = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeEntry()
        ' 変数宣言
        Dim bolCheckOK As Boolean = False
        ' Validates only the application fields: application date, applicant number and start
        ' date. All three must be filled in.
        Dim objCheck As TellaNex.Common.CheckLibrary = Nothing

        Try
            ' チェック用オブジェクト作成
            objCheck = New TellaNex.Common.CheckLibrary(Me.ttipDescription)

            '申請日をチェック
            objCheck.CheckNotInput(Me.txtApplicationDate)
            ' A limit of 10 characters fits a yyyy/MM/dd value exactly. The applicant number uses
            ' the employee-number length, the same limit as the search range boxes.
            objCheck.CheckLengthExceeds(Me.txtApplicationDate, 10)
            objCheck.CheckNotDate(Me.txtApplicationDate, Me.lblApplicationDateTitle.Text)

            '申請社員をチェック
            objCheck.CheckNotInput(Me.txtApplicationNo)
            objCheck.CheckLengthExceeds(Me.txtApplicationNo, Common.Constants.LENGTH_EMPLOYEENO)

            '適用開始日をチェック
            objCheck.CheckNotInput(Me.txtStartDate)
            objCheck.CheckLengthExceeds(Me.txtStartDate, 10)
            objCheck.CheckNotDate(Me.txtStartDate, Me.lblStartDateTitle.Text)

        Catch ex As Common.Exceptions.InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            ' The check object is disposed on every path, whether validation passed or threw.
            If Not objCheck Is Nothing Then objCheck.Dispose()
            objCheck = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 社員異動申請社員情報の検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchSectionApplicationData()
        '変数宣言
        Dim dtDispData As DataTable = Nothing                            ' グリッドにセットするデータを取得 
        ' Runs the employee search and rebinds the grid to a new table filled with the results.
        ' Section columns start empty, so every row needs a fresh pick.
        Dim objDtEmployee As Business.dtEmployeeB = Nothing              ' 社員情報取得用BusinessLogicクラス
        Dim drDispData As DataRow = Nothing                              ' 取得した社員情報のデータRow
        Dim objTargetData As DataTable = Nothing                        ' データグリッドのDataSourceオブジェクト
        Dim drTargetData As DataRow = Nothing                           ' データグリッドのDataSourceへ格納するデータRow

        ' Slashes are stripped from the date criteria so they reach SearchEmployeeInfo as
        ' yyyyMMdd, while every free-text criterion passes through FormatLIKEString first.
        Try
            ' データグリッドのDataSourceオブジェクトを参照
            objTargetData = DirectCast(Me.dgvSectionApplicationInfo.DataSource, DataTable)
            ' Clone copies only the columns of the table currently bound, giving the same eight
            ' columns and no rows. This needs InitializeDataGridViewStyle or an earlier search to
            ' have bound a table.
            objTargetData = objTargetData.Clone

            ' DataGridView.Rows.Add行っても行追加されないようにする
            objTargetData.DefaultView.AllowDelete = False
            objTargetData.DefaultView.AllowNew = False

            ' 社員情報取得用BusinessLogicクラス生成
            objDtEmployee = New Business.dtEmployeeB()

            ' 入力された条件に一致した社員情報を取得する
            dtDispData = objDtEmployee.SearchEmployeeInfo(Me.txtEmployeeNoFrom.Text, Me.txtEmployeeNoTo.Text, _
                                                          Me.txtBirthdayFrom.Text.Replace("/", String.Empty), Me.txtBirthdayTo.Text.Replace("/", String.Empty), _
                                                          Me.txtEntranceDateFrom.Text.Replace("/", String.Empty), Me.txtEntranceDateTo.Text.Replace("/", String.Empty), _
                                                          TellaNex.Common.Classes.FormatLIKEString(Me.txtFamilyNameKana.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtFirstNameKana.Text), _
                                                          TellaNex.Common.Classes.FormatLIKEString(Me.txtEmploymentClassName.Text), _
                                                          TellaNex.Common.Classes.FormatLIKEString(Me.txtAddress.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtSchoolName.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtQualificationName.Text))

            ' 取得した社員情報をDataGridViewのDataSourceへセット
            For Each drDispData In dtDispData.Rows
                '新規行取得
                drTargetData = objTargetData.NewRow

                ' 検索ヒットデータセット
                With drDispData
                    drTargetData.Item(ViewPhyColumn.EmployeeNo.ToString) = .Item("EmployeeNO").ToString
                    ' The display name joins family and first name with two half-width spaces,
                    ' unlike the full-width space the applicant label uses.
                    drTargetData.Item(ViewPhyColumn.EmployeeName.ToString) = String.Format("{0}  {1}", .Item("FamilyName"), .Item("FirstName"))
                    ' The stored yyyyMMdd birthday is reformatted to yyyy/MM/dd for display only;
                    ' nothing reads it back.
                    drTargetData.Item(ViewPhyColumn.Birthday.ToString) = Smart.Common.ClassLibrary.ConvertUtility.ConvertDate(.Item("Birthday").ToString, "yyyyMMdd", "yyyy/MM/dd")
                    ' Sex is stored as a number. Converting it to SexClass shows the member's
                    ' name, or the digits themselves when no member has that value.
                    drTargetData.Item(ViewPhyColumn.Sex.ToString) = CType(CInt(.Item("Sex")), TellaNex.Define.EnumDefine.SexClass).ToString
                    drTargetData.Item(ViewPhyColumn.Telephone.ToString) = .Item("Telephone").ToString
                    ' Section fields start empty, so a new search drops any unsaved picks from the
                    ' previous result.
                    drTargetData.Item(ViewPhyColumn.SectionName.ToString) = String.Empty
                    drTargetData.Item(ViewPhyColumn.EmployeeID.ToString) = .Item("EmployeeID").ToString
                    drTargetData.Item(ViewPhyColumn.SectionID.ToString) = String.Empty

                End With

                ' テーブルへ行追加
                objTargetData.Rows.Add(drTargetData)

            Next

            '更新された行のステータスを更新後にする。
            objTargetData.AcceptChanges()

            ' DataGridViewのDataSourceを設定
            Me.dgvSectionApplicationInfo.DataSource = objTargetData

            ' 列幅の調整
            InitializeColumnWidth()

            ' データ表示時に社員NOに遷移する設定
            If (0 < objTargetData.Rows.Count) Then
                ' TabStop is on only when rows exist, so Tab skips an empty grid. The count label
                ' below uses ###,##0, so 1234 rows show as "1,234 件" and none as "0 件".
                Me.dgvSectionApplicationInfo.TabStop = True
            Else
                Me.dgvSectionApplicationInfo.TabStop = False
            End If

            ' 表示件数ラベル更新
            Me.lblSearchResult.Text = String.Format("{0} 件", objTargetData.Rows.Count.ToString("###,##0"))

        Catch ex As Exception
            ' Rethrown to btnF5_Click, which shows the message.
            Throw
        Finally
            ' dtDispData is disposed on every path, once its rows have been copied or the search
            ' has failed.
            If Not (dtDispData Is Nothing) Then dtDispData.Dispose() : dtDispData = Nothing
            If Not (objDtEmployee Is Nothing) Then objDtEmployee = Nothing
            If Not (drDispData Is Nothing) Then drDispData = Nothing
            If Not (objTargetData Is Nothing) Then objTargetData.Dispose() : objTargetData = Nothing
            If Not (drTargetData Is Nothing) Then drTargetData = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 部署を一括更新する
    ''' </summary>
    ''' <remarks>更新処理</remarks>
    Private Function UpdateSection() As Integer
        ' Builds a new transfer-application row from each grid row given a section since the last
        ' search or save, and passes them to Excute in one call.
        Dim drSelect As DataRow = Nothing
        Dim strTransferApplicationDate As String
        Dim strStartDate As String
        Dim objDtTransferApplication As Business.dtTransferApplicationB = Nothing

        '変数宣言
        Dim dtSaveData As DataTable = Nothing
        Dim drSaveData As DataRow = Nothing
        ' The counter starts at the current maximum ID and rises by one for each saved row, so a
        ' maximum of 120 with three picked rows gives 121, 122 and 123.
        Dim decTransferApplicationID As Decimal

        Try
            ' 社員異動BusinessLogicクラス生成
            objDtTransferApplication = New Business.dtTransferApplicationB

            'データテーブルオブジェクトテーブルスキーマを取得
            dtSaveData = objDtTransferApplication.GetTableSchema

            '行状態の列を追加
            dtSaveData.Columns.Add("RowState")

            '社員異動申請IDの最大値を取得
            decTransferApplicationID = objDtTransferApplication.GetMaxTransferApplicationID()

            '画面の日付を取得
            strTransferApplicationDate = Me.txtApplicationDate.Text.Replace("/", String.Empty)
            ' Slashes are removed so both dates are stored as yyyyMMdd, the same form the search
            ' sends.
            strStartDate = Me.txtStartDate.Text.Replace("/", String.Empty)

            '更新されたデータを格納
            For Each grid As DataGridViewRow In Me.dgvSectionApplicationInfo.Rows
                ' Each grid row maps back to its DataRow through DataRowView, so RowState reflects
                ' the writes made by the section buttons.
                drSelect = DirectCast(grid.DataBoundItem, DataRowView).Row

                '変更された行以外と配属クリアした行は処理しない。
                If Not drSelect.RowState = DataRowState.Modified OrElse drSelect(ViewPhyColumn.SectionID.ToString).ToString = String.Empty Then
                    Continue For
                End If

                ' キー以外の項目をセット
                decTransferApplicationID += 1
                drSaveData = dtSaveData.NewRow
                drSaveData("TransferApplicationID") = decTransferApplicationID
                ' Every row in one save shares the application date, the applicant and the start
                ' date taken from the application fields.
                drSaveData("TransferApplicationDate") = strTransferApplicationDate
                ' The hidden label is filled only when the applicant lookup finds a row; otherwise
                ' it is empty. The entry check inspects the text box, not this label.
                drSaveData("ApplicationID") = Me.lblApplicationID.Text
                ' TransferID is the listed employee's ID, so each saved row pairs that employee
                ' with the picked SectionID.
                drSaveData("TransferID") = drSelect(ViewPhyColumn.EmployeeID.ToString).ToString
                drSaveData("SectionID") = drSelect(ViewPhyColumn.SectionID.ToString).ToString
                ' Rows saved here always get PostID 0 and an empty TransferDecisionClass.
                drSaveData("PostID") = 0D
                drSaveData("StartDate") = strStartDate
                drSaveData("TransferDecisionClass") = String.Empty
                ' The RowState column added above is set to "Added" for every row; that is the
                ' only value this method writes into it.
                drSaveData("RowState") = DataRowState.Added.ToString

                '行追加。
                dtSaveData.Rows.Add(drSaveData)

            Next

            '行が0以上の場合に登録処理を行う。
            If (0 < dtSaveData.Rows.Count) Then
                ' Excute runs only when at least one row qualified. AcceptChanges afterwards turns
                ' the saved rows back to Unchanged, so a second save does not send them again; if
                ' Excute throws, AcceptChanges is skipped and the picks stay Modified for another
                ' try.
                objDtTransferApplication.Excute(dtSaveData)
                ' 登録した行を保存済みにする
                DirectCast(Me.dgvSectionApplicationInfo.DataSource, DataTable).AcceptChanges()
            End If

        Catch ex As Exception
            ' Rethrown so the F11 or F12 handler shows the message, and neither shows the
            ' completion message nor closes the form.
            Throw
        Finally
            If Not (dtSaveData Is Nothing) Then dtSaveData.Dispose() : dtSaveData = Nothing
            If Not (drSaveData Is Nothing) Then drSaveData = Nothing
            drSelect = Nothing
            If Not (objDtTransferApplication Is Nothing) Then objDtTransferApplication = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 社員情報の論理名でカラムが構成されたDataTableを返す
    ''' </summary>
    ''' <remarks>
    ''' DataGridViewで使用する
    ''' </remarks>
    Private Function MakeSectionApplicationTable() As DataTable
        ' Builds eight text columns named after the ViewPhyColumn members, in the same order. The
        ' positions must match, because the section buttons index rows by the enum's integer
        ' value.
        Try
            Using dt As New DataTable
                dt.Columns.Add(ViewPhyColumn.EmployeeNo.ToString)
                dt.Columns.Add(ViewPhyColumn.EmployeeName.ToString)
                dt.Columns.Add(ViewPhyColumn.Birthday.ToString)
                dt.Columns.Add(ViewPhyColumn.Sex.ToString)
                dt.Columns.Add(ViewPhyColumn.Telephone.ToString)
                dt.Columns.Add(ViewPhyColumn.SectionName.ToString)
                dt.Columns.Add(ViewPhyColumn.EmployeeID.ToString)
                dt.Columns.Add(ViewPhyColumn.SectionID.ToString)
                Return dt

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' DataGridViewコントロールの初期化を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataGridViewStyle()

        ' Rebuilds the grid columns from scratch, each bound by its ViewPhyColumn name with the
        ' matching ViewLogColumn name as header. It then binds an empty table so the first search
        ' has a schema to clone.
        Dim dt As DataTable = Nothing
        Dim dvc As DataGridViewColumnCollection = Nothing

        Try
            With Me.dgvSectionApplicationInfo
                dvc = .Columns

                ' 既存のカラム情報をクリア
                If 0 < dvc.Count Then dvc.Clear()

                ' カラム初期化
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeNo.ToString, _
                                                      ViewLogColumn.社員番号.ToString, _
                                                      100, True, True, _
                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                      DataGridViewTriState.NotSet, True, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeName.ToString, _
                                                      ViewLogColumn.氏名.ToString, _
                                                      150, True, True, _
                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                      DataGridViewTriState.NotSet, True, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Birthday.ToString, _
                                                      ViewLogColumn.生年月日.ToString, _
                                                      90, True, True, _
                                                      DataGridViewContentAlignment.MiddleCenter, _
                                                      DataGridViewTriState.False, False, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Sex.ToString, _
                                                             ViewLogColumn.性別.ToString, _
                                                             60, True, True, _
                                                             DataGridViewContentAlignment.MiddleCenter, _
                                                             DataGridViewTriState.False, False, _
                                                             DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Telephone.ToString, _
                                             ViewLogColumn.電話番号.ToString, _
                                             100, True, True, _
                                             DataGridViewContentAlignment.MiddleLeft, _
                                             DataGridViewTriState.False, False, _
                                             DataGridViewColumnSortMode.Automatic, 32767, ""))
                ' The section column is the widest at 436. InitializeColumnWidth restores this
                ' width and the first two widths after each search.
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.SectionName.ToString, _
                                                      ViewLogColumn.部署.ToString, _
                                                      436, False, True, _
                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                      DataGridViewTriState.NotSet, False, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeID.ToString, _
                                                      ViewLogColumn.社員ID.ToString, _
                                                      100, True, False, _
                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                      DataGridViewTriState.True, False, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
                dvc.Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.SectionID.ToString, _
                                                      ViewLogColumn.部署ID.ToString, _
                                                      100, True, False, _
                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                      DataGridViewTriState.True, False, _
                                                      DataGridViewColumnSortMode.Automatic, 32767, ""))
            End With


            ' The section cell is read-only in the grid, so it changes only through the section
            ' search and clear buttons.
            Me.dgvSectionApplicationInfo.Columns(ViewPhyColumn.SectionName.ToString).ReadOnly = True

            ' サンプルレイアウトデータ生成
            dt = MakeSectionApplicationTable()

            ' With AllowNew off, the grid shows no blank new-row line, so every grid row is bound
            ' to a real DataRow. UpdateSection and the section buttons cast DataBoundItem to
            ' DataRowView and rely on that.
            dt.DefaultView.AllowNew = False

            ' DataGridViewにサンプルレイアウトデータセット
            Me.dgvSectionApplicationInfo.DataSource = dt

            ' 検索結果でのタブストップを取り消す
            Me.dgvSectionApplicationInfo.TabStop = False

        Catch oException As Exception
            Throw
        Finally
            If Not dt Is Nothing Then dt.Dispose()
            dt = Nothing
            dvc = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' DataGridViewの列幅を調整する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeColumnWidth()

        ' Called after each rebind in SearchSectionApplicationData. It resets only the employee
        ' number, name and section widths, to the same values InitializeDataGridViewStyle set.
        Try
            ' 列幅調整
            With Me.dgvSectionApplicationInfo
                ' 社員NO
                .Columns(ViewPhyColumn.EmployeeNo.ToString).Width = 100

                ' 氏名
                .Columns(ViewPhyColumn.EmployeeName.ToString).Width = 150

                ' 部署
                .Columns(ViewPhyColumn.SectionName.ToString).Width = 436

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' DataGridViewのSELECT済のデータより対象の社員IDを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetTargetEmployeeIDList() As Decimal()

        ' Collects each listed employee's ID once, in grid order, as a Decimal array for the F10
        ' report; an empty grid gives an empty array.
        Dim arrEmployeeID As New ArrayList
        Dim decTargetEmployeeID As Decimal

        Try
            For Each grid As DataGridViewRow In Me.dgvSectionApplicationInfo.Rows
                ' The value goes through its text form, so an empty or non-numeric EmployeeID cell
                ' makes CDec throw, and F10 shows that as a message.
                decTargetEmployeeID = CDec(grid.Cells(ViewPhyColumn.EmployeeID.ToString).Value.ToString)

                ' 同じ社員を含まない場合追加
                If (Not arrEmployeeID.Contains(decTargetEmployeeID)) Then
                    ' ArrayList.Contains compares boxed Decimals by value, so an ID listed twice
                    ' is kept once.
                    arrEmployeeID.Add(decTargetEmployeeID)
                End If
            Next

            ' ToArray with the Decimal type yields a typed array, which is why the result can be
            ' cast to Decimal().
            Return DirectCast(arrEmployeeID.ToArray(GetType(System.Decimal)), Decimal())

        Catch ex As Exception
            Throw
        Finally
            arrEmployeeID = Nothing
        End Try

    End Function

    ''' <summary>
    ''' フォームの情報をすべてクリアする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearFormView()
        ' Empties the applicant labels, the application fields and every search criterion, then
        ' unbinds the grid. Load writes the default ranges and binds a new table only after this,
        ' so it must run before those steps.
        Me.lblApplicationID.Text = String.Empty
        Me.lblApplicationName.Text = String.Empty

        Me.txtApplicationDate.Clear()
        Me.txtApplicationNo.Clear()
        Me.txtStartDate.Clear()


        Me.txtEmployeeNoFrom.Clear()
        Me.txtEmployeeNoTo.Clear()

        Me.txtBirthdayFrom.Clear()
        Me.txtBirthdayTo.Clear()

        Me.txtEntranceDateFrom.Clear()
        Me.txtEntranceDateTo.Clear()

        Me.txtFamilyNameKana.Clear()
        Me.txtFirstNameKana.Clear()
        Me.txtEmploymentClassName.Clear()
        Me.txtAddress.Clear()
        Me.txtSchoolName.Clear()
        Me.txtQualificationName.Clear()

        Me.lblSearchResult.Text = String.Empty

        ' After this the grid has no table until InitializeDataGridViewStyle binds one. A search
        ' run in between would fail, because its Clone needs a bound table.
        Me.dgvSectionApplicationInfo.DataSource = Nothing

    End Sub

#End Region

End Class
