' Provides the screen where transfer applications are searched and given an approval decision, and
' writes the section and post history that a decision of 決定 implies. On Load the filters get open
' default ranges and the grid's columns and decision candidate list are built. F5 validates the
' filters, fills a fresh table from the business layer and accepts its changes, so that only
' decisions the user edits afterwards show as Modified. F11 and F12 commit the grid, then send
' each modified row as its own DataSet to the business layer. The bound table's RowState values
' are the shared state that ties searching, cell locking, colouring and saving together.
Imports Smart.Common.InheritFormLibrary
Imports Smart.Common.ControlLibrary
Imports TellaNex.Common
Imports TellaNex.Define
Public Partial Class TransferDecision : Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region "定数定義"
    ''' <summary>
    ''' ＤＧＶの列に割り当てる物理名定数
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewPhyColumn
        ''' <summary>
        ''' Each member's ToString text is used as a column name, both for the grid columns and for
        ''' the backing DataTable. Each member is paired by position with the ViewLogColumn member
        ''' that gives its header text.
        ''' </summary>
        DecisionClass
        EmployeeNo
        EmployeeName
        SectionName
        PostName
        StartDate
        ApplicationID
        ApplicationDate
        TransferID
        SectionID
        PostID
    End Enum

    ''' <summary>
    ''' ＤＧＶの列に割り当てる論理名定数
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewLogColumn
        承認
        社員番号
        氏名
        部署
        役職
        適用開始日
        異動申請ID
        申請日
        対象社員ID
        部署ID
        役職ID
    End Enum
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' One-column list of decision choices: a blank entry followed by the TransferDecisionClass
    ''' names. It is built once during Load and attached to the grid's combo column on every search,
    ''' so each value the search writes has a matching item.
    ''' </summary>
    Private m_decisionClassCandidate As DataTable

    Private m_isSectionEntry As Boolean
    Private m_isPostEntry As Boolean
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Decrypts the login info once and keeps it; F1 encrypts it again before passing it on to the
    ''' next form.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
    End Sub

    ''' <summary>
    ''' OwnerFormTitle must be set here, before Load runs, because SetToolTip reads it to word the
    ''' Esc and F11 hints.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
    End Sub
#End Region

#Region "イベント"

    ''' <summary>
    ''' フォームのLoad処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EmployeeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure during setup is shown as a message, and the form stays open with whatever
        ' state was reached.
        Try
            ' The defaults for the employee number range are the single character "0" and a string
            ' of "Z".
            Dim startEmployeeNo As Char = "0"c
            Dim endEmployeeNo As Char = "Z"c
            SetToolTip()
            ClearFormView()

            txtEmployeeNoFrom.Text = startEmployeeNo
            ' Pads "Z" to the full employee number length with more "Z". If LENGTH_EMPLOYEENO were
            ' 6, the field would read "ZZZZZZ", which sorts after any number made of digits and
            ' capital letters.
            txtEmployeeNoTo.Text = CStr(endEmployeeNo).PadLeft(Common.Constants.LENGTH_EMPLOYEENO, endEmployeeNo)
            ' Uses the earliest and latest DateTime values, 0001/01/01 and 9999/12/31 under the
            ' Gregorian calendar, so that both date filters start wide open and still pass the
            ' 10-character date checks.
            txtTransferApplicationDateFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")
            txtTransferApplicationDateTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")
            txtStartDateFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")
            txtStartDateTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")

            ' The filter combo lists the enum names. The blank item inserted at index 0 means "no
            ' decision filter", because SearchTransferApplicationData only parses non-empty text.
            cboDecisionClass.Items.AddRange((System.Enum.GetNames(GetType(EnumDefine.TransferDecisionClass))))
            cboDecisionClass.Items.Insert(0, String.Empty)

            ' The grid columns must exist before the candidate list is built, and both must exist
            ' before the first search. The search casts the DecisionClass column to a combo column
            ' and clones the bound table's schema.
            InitializeDataGridViewStyle()
            GetTransferDecisionClassCandidate()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' ＤＧＶのセル編集前処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvTransferApplicationInfo_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvTransferApplicationInfo.CellBeginEdit
        ' Locks the decision cell of any row that already had a decision when it was loaded. Edits
        ' made since the last search leave a row Modified, so the user can still change them until
        ' they are saved.
        Dim dgv As DataGridView

        dgv = CType(sender, DataGridView)

        Dim selectedDataRow As DataRow

        Try
            ' Finds the bound DataRow through the first selected cell's row rather than through
            ' e.RowIndex.
            selectedDataRow = CType(dgv.Rows(dgv.SelectedCells(0).RowIndex).DataBoundItem, DataRowView).Row

            '承認処理の場合
            If dgv.Columns(e.ColumnIndex).Name = ViewPhyColumn.DecisionClass.ToString Then
                'セルロケーションの現在値が対象なら、編集せず
                If selectedDataRow.RowState = DataRowState.Unchanged AndAlso
                    selectedDataRow(ViewPhyColumn.DecisionClass.ToString).Equals(String.Empty) = False Then
                    ' Cancelling here leaves the stored decision unchanged. SetReadOnlyCellStyle
                    ' applies the same condition to grey out exactly these cells.
                    e.Cancel = True
                End If

            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            dgv = Nothing
            selectedDataRow = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' ＤＧＶのソート後の処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvTransferApplicationInfo_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTransferApplicationInfo.Sorted
        ' The read-only colour is set per cell by row position. After a sort the bound rows appear
        ' in a new order, so the colour is applied again from each row's data.
        Try
            '入力不可のセルに背景色を再設定する
            SetReadOnlyCellStyle()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    Private Sub flp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Enter _
                        , btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter _
                        , btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter _
                        , btnF11.Enter, btnF12.Enter, dgvTransferApplicationInfo.Enter
        ' Hides the input log list whenever focus lands on a function key or the grid.
        ' Control_Enter handles the same Enter events as well, so both handlers run.
        lstInputLog.Visible = False
    End Sub

    ''' <summary>
    ''' Ｅｓｃボタン押下処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Try
            ' Closing is the Esc action. The tooltip text set in SetToolTip describes the return
            ' to the menu or to the owner screen.
            MyBase.Close()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' Ｆ１ボタン押下処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.Click
        ' Hides this screen while the request input form is shown modally. The Finally block makes
        ' it visible again even when creating or showing that form fails.
        Dim encryptedLoginInfo As String

        Try

            ' The other form receives the login info in encrypted form, as this form did in its
            ' constructor.
            encryptedLoginInfo = Classes.EncryptLoginInfo(m_loginInfo)

            Me.Hide()

            Using RequestInput As New Common.Forms.RequestInput(encryptedLoginInfo, Me.FormTitle)
                RequestInput.ShowDialog()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' Setting Visible here rather than after the Using block covers the exception path
            ' too.
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Ｆ5ボタン押下処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        ' The validation runs first, so the grid is replaced only when every filter check has
        ' passed. A check failure reaches the Catch block and its message is shown instead.
        Try
            CheckBeforeSearch()
            SearchTransferApplicationData()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' Ｆ１１ボタン押下処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF11.Click
        ' dResult starts as OK, so the save goes ahead unless the confirmation branch is taken.
        Dim dResult As DialogResult = DialogResult.OK
        Try
            If String.Empty <> String.Empty Then
                dResult = ShowQuestionMessage(String.Empty, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            If dResult = DialogResult.OK Then
                ' The grid must hold at least one row before any update is attempted.
                CheckBeforeUpdate()
                ' Each modified row is sent in its own call. If a later row fails, the rows before
                ' it have already been sent, the error is shown and the form stays open.
                UpdateTransferDecisionClass()
                If "完了しました" <> String.Empty Then
                    ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If

                ' F11 closes the screen after saving, while F12 stays on it.
                Me.Close()
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            dResult = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' Ｆ12ボタン押下処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF12.Click
        ' Follows the same confirm, validate, save and report sequence as F11.
        Dim dResult As DialogResult = DialogResult.OK
        Try
            If String.Empty <> String.Empty Then
                dResult = ShowQuestionMessage(String.Empty, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            If dResult = DialogResult.OK Then
                CheckBeforeUpdate()
                UpdateTransferDecisionClass()
                If "完了しました" <> String.Empty Then
                    ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If

                ' Running the search again rebuilds the grid from stored data, and accepts changes
                ' on the fresh table. Rows that have just been decided then come back Unchanged
                ' with a non-empty decision, so they are locked and greyed.
                btnF5.PerformClick()
            End If
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            dResult = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' コントロールのGotFocusイベントです。
    ''' </summary>
    ''' <param name="sender">イベントオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>ステータスバーにツールチップの内容を表示します。</remarks>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Enter _
                                        , btnF1.Enter _
                                        , btnF2.Enter _
                                        , btnF3.Enter _
                                        , btnF4.Enter _
                                        , btnF5.Enter _
                                        , btnF6.Enter _
                                        , btnF7.Enter _
                                        , btnF8.Enter _
                                        , btnF9.Enter _
                                        , btnF10.Enter _
                                        , btnF11.Enter _
                                        , btnF12.Enter _
                                        , txtEmployeeNoFrom.Enter _
                                        , txtEmployeeNoTo.Enter _
                                        , txtTransferApplicationDateFrom.Enter _
                                        , txtTransferApplicationDateTo.Enter _
                                        , txtStartDateFrom.Enter _
                                        , txtStartDateTo.Enter _
                                        , dgvTransferApplicationInfo.Enter

        ' Shows the focused control's tooltip in the status strip. Controls whose tooltip is a
        ' full-width space leave the strip visibly empty.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub
#End Region

#Region "メソッド"

    ''' <summary>
    ''' ツールチップを設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        Try
            ' An empty OwnerFormTitle means the screen was opened without an owner title, so Esc
            ' and F11 say they return to the menu.
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", OwnerFormTitle))
            End If
            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
            ' The unused function keys get a full-width space rather than an empty string, so
            ' Control_Enter still has text to show.
            Me.ttipDescription.SetToolTip(Me.btnF2, "　")
            Me.ttipDescription.SetToolTip(Me.btnF3, "　")
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")
            Me.ttipDescription.SetToolTip(Me.btnF5, "申請データを検索します")
            Me.ttipDescription.SetToolTip(Me.btnF6, "　")
            Me.ttipDescription.SetToolTip(Me.btnF7, "　")
            Me.ttipDescription.SetToolTip(Me.btnF8, "　")
            Me.ttipDescription.SetToolTip(Me.btnF9, "　")
            Me.ttipDescription.SetToolTip(Me.btnF10, "　")
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnF11, "データを登録し、メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("データを登録し、{0}画面に戻ります", OwnerFormTitle))
            End If
            Me.ttipDescription.SetToolTip(Me.btnF12, "データを登録します")
            ' The tooltip for the employee number fields quotes a fixed limit of 20.
            ' CheckBeforeSearch enforces Common.Constants.LENGTH_EMPLOYEENO.
            Me.ttipDescription.SetToolTip(Me.txtEmployeeNoFrom, String.Format("{0}(開始)は{1}文字以下で入力してください", Me.lblEmployeeNoTitle.Text, 20))
            Me.ttipDescription.SetToolTip(Me.txtEmployeeNoTo, String.Format("{0}(終了)は{1}文字以下で入力してください", Me.lblEmployeeNoTitle.Text, 20))
            Me.ttipDescription.SetToolTip(Me.txtTransferApplicationDateFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", Me.lblTransferApplicationDateTitle.Text))
            Me.ttipDescription.SetToolTip(Me.txtTransferApplicationDateTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", Me.lblTransferApplicationDateTitle.Text))
            Me.ttipDescription.SetToolTip(Me.txtStartDateFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", Me.lblStartDateTitle.Text))
            Me.ttipDescription.SetToolTip(Me.txtStartDateTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", Me.lblStartDateTitle.Text))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 検索前入力チェック処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeSearch()
        ' Runs the filter checks in a fixed order. An exception raised by one check ends the
        ' sequence and propagates to btnF5_Click, which shows its message. The CheckLibrary
        ' instance is given the tooltip component and is always disposed in Finally.
        Dim checkManager As Common.CheckLibrary = Nothing
        Try
            checkManager = New Common.CheckLibrary(Me.ttipDescription)
            With checkManager
                ' The employee number fields are only checked for length and order, so either
                ' field may be left empty.
                .CheckLengthExceeds(Me.txtEmployeeNoFrom, Common.Constants.LENGTH_EMPLOYEENO)
                .CheckLengthExceeds(Me.txtEmployeeNoTo, Common.Constants.LENGTH_EMPLOYEENO)
                ' Compares From against To for the employee number range; the label text is passed
                ' in so the message can name the field.
                .CheckGreater(Me.txtEmployeeNoFrom, Me.txtEmployeeNoTo, Me.lblEmployeeNoTitle.Text)

                ' Each date field is checked in the order required, length, then date, so a blank
                ' or malformed value is reported before the range comparison. The length limit is
                ' 10, the length of "yyyy/MM/dd".
                .CheckNotInput(Me.txtTransferApplicationDateFrom)
                .CheckLengthExceeds(Me.txtTransferApplicationDateFrom, 10)
                .CheckNotDate(Me.txtTransferApplicationDateFrom, String.Format("{0}(開始)", Me.lblTransferApplicationDateTitle.Text))
                .CheckNotInput(Me.txtTransferApplicationDateTo)
                .CheckLengthExceeds(Me.txtTransferApplicationDateTo, 10)
                .CheckNotDate(Me.txtTransferApplicationDateTo, String.Format("{0}(終了)", Me.lblTransferApplicationDateTitle.Text))
                .CheckGreater(Me.txtTransferApplicationDateFrom, Me.txtTransferApplicationDateTo, Me.lblTransferApplicationDateTitle.Text)

                ' The start date range follows the same four-step pattern as the application date
                ' range.
                .CheckNotInput(Me.txtStartDateFrom)
                .CheckLengthExceeds(Me.txtStartDateFrom, 10)
                .CheckNotDate(Me.txtStartDateFrom, String.Format("{0}(開始)", Me.lblStartDateTitle.Text))
                .CheckNotInput(Me.txtStartDateTo)
                .CheckLengthExceeds(Me.txtStartDateTo, 10)
                .CheckNotDate(Me.txtStartDateTo, String.Format("{0}(終了)", Me.lblStartDateTitle.Text))
                .CheckGreater(Me.txtStartDateFrom, Me.txtStartDateTo, Me.lblStartDateTitle.Text)
            End With
        Catch ex As Common.Exceptions.InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If Not checkManager Is Nothing Then
                checkManager.Dispose()
            End If
            checkManager = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 更新前入力チェック処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeUpdate()
        ' The only check before an update is that the grid holds at least one row. "異動申請" is
        ' passed in so the message can name the data.
        Dim checkManager As Common.CheckLibrary = Nothing
        Try
            checkManager = New Common.CheckLibrary(Me.ttipDescription)
            With checkManager
                .CheckNotExistsRow(dgvTransferApplicationInfo, "異動申請")
            End With
        Catch ex As Common.Exceptions.InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If Not checkManager Is Nothing Then
                checkManager.Dispose()
            End If
            checkManager = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 検索処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchTransferApplicationData()
        ' Builds a new display table from the business layer's search result and binds it in place
        ' of the current one. It then reapplies the combo list, widths, colours and tab behaviour,
        ' which depend on the new binding.
        Dim dr As DataRow = Nothing
        Dim viewTransferApplication As DataTable = Nothing
        Dim candidateTransferApplication As DataTable = Nothing
        Dim dtTransferApplicationB As Business.dtTransferApplicationB = Nothing

        Dim transferDecisionClass As String
        Try

            'ビジネスロジック呼び出し条件
            transferDecisionClass = CStr(cboDecisionClass.Text)
            ' Converts the chosen enum name to its numeric value as text for the business layer.
            ' If the member 決定 had value N, the call receives "N". A blank selection is passed on
            ' as an empty string.
            If transferDecisionClass <> String.Empty Then
                transferDecisionClass = CStr(CInt(System.Enum.Parse(GetType(EnumDefine.TransferDecisionClass), cboDecisionClass.Text)))
            End If

            '画面有効列をもとにテーブル作成
            viewTransferApplication = CType(dgvTransferApplicationInfo.DataSource, DataTable).Clone
            ' Turning off delete and add on the default view keeps the grid's row set fixed to the
            ' search result.
            viewTransferApplication.DefaultView.AllowDelete = False
            viewTransferApplication.DefaultView.AllowNew = False

            dtTransferApplicationB = New Business.dtTransferApplicationB
            ' The slashes are removed from each date filter before the call. The default
            ' 0001/01/01 is sent as 00010101.
            candidateTransferApplication = dtTransferApplicationB.SearchApplicationInfo(Me.txtEmployeeNoFrom.Text _
                                                                                       , Me.txtEmployeeNoTo.Text _
                                                                                       , Me.txtTransferApplicationDateFrom.Text.Replace("/", String.Empty) _
                                                                                       , Me.txtTransferApplicationDateTo.Text.Replace("/", String.Empty) _
                                                                                       , Me.txtStartDateFrom.Text.Replace("/", String.Empty) _
                                                                                       , Me.txtStartDateTo.Text.Replace("/", String.Empty) _
                                                                                       , transferDecisionClass)

            Dim i As Integer

            ' Copies each result row into the display table, turning stored codes and formats into
            ' what the grid shows.
            For i = 0 To candidateTransferApplication.Rows.Count - 1
                dr = viewTransferApplication.NewRow

                With candidateTransferApplication.Rows(i)

                    '区分
                    transferDecisionClass = .Item("TransferDecisionClass").ToString
                    If transferDecisionClass <> String.Empty Then
                        transferDecisionClass = CType(CInt(transferDecisionClass), EnumDefine.TransferDecisionClass).ToString
                    End If
                    dr(ViewPhyColumn.DecisionClass.ToString) = transferDecisionClass

                    '社員番号
                    dr(ViewPhyColumn.EmployeeNo.ToString) = .Item("EmployeeNO").ToString

                    '氏名
                    dr(ViewPhyColumn.EmployeeName.ToString) = String.Format("{0}  {1}", .Item("FamilyName"), .Item("FirstName"))

                    '部署
                    dr(ViewPhyColumn.SectionName.ToString) = .Item("SectionName1").ToString

                    '役職
                    dr(ViewPhyColumn.PostName.ToString) = .Item("PostName").ToString

                    '適用開始日
                    dr(ViewPhyColumn.StartDate.ToString) = Smart.Common.ClassLibrary.ConvertUtility.ConvertDate(.Item("StartDate").ToString, "yyyyMMdd", "yyyy/MM/dd")

                    '異動申請ID
                    dr(ViewPhyColumn.ApplicationID.ToString) = .Item("TransferApplicationID").ToString

                    '申請日
                    dr(ViewPhyColumn.ApplicationDate.ToString) = .Item("TransferApplicationDate").ToString

                    '対象者社員ID
                    dr(ViewPhyColumn.TransferID.ToString) = .Item("TransferID").ToString

                    '部署ID
                    dr(ViewPhyColumn.SectionID.ToString) = .Item("SectionID").ToString

                    '役職ID
                    dr(ViewPhyColumn.PostID.ToString) = .Item("PostID").ToString

                End With
                ' Rows are added in the order the business layer returned them.
                viewTransferApplication.Rows.Add(dr)
            Next
            ' Marks every loaded row Unchanged. From here on, only decisions the user edits make a
            ' row Modified, which is the one state UpdateTransferDecisionClass saves.
            ' CellBeginEdit and SetReadOnlyCellStyle also rely on it to lock rows that already
            ' have a decision.
            viewTransferApplication.AcceptChanges()

            '承認区分ドロップダウンリスト候補設定
            CType(dgvTransferApplicationInfo.Columns(ViewPhyColumn.DecisionClass.ToString), DataGridViewComboBoxColumn).DataSource = m_decisionClassCandidate

            '検索結果表示
            dgvTransferApplicationInfo.DataSource = viewTransferApplication

            '各列幅の設定
            InitializeColumnWidth()

            '入力不可のセルに背景色をセットする
            SetReadOnlyCellStyle()

            'DGVカーソル移動指定
            If 0 < viewTransferApplication.Rows.Count Then
                dgvTransferApplicationInfo.TabStop = True
            Else
                dgvTransferApplicationInfo.TabStop = False
            End If

            ' The count is formatted with group separators: 1234 rows show as "1,234 件", and none
            ' show as "0 件".
            lblSearchResult.Text = String.Format("{0} 件", viewTransferApplication.Rows.Count.ToString("###,##0"))

        Catch ex As Exception
            Throw
        Finally

            If Not viewTransferApplication Is Nothing Then
                viewTransferApplication.Dispose()
                viewTransferApplication = Nothing
            End If
            If Not candidateTransferApplication Is Nothing Then
                candidateTransferApplication.Dispose()
                candidateTransferApplication = Nothing
            End If
            dtTransferApplicationB = Nothing
            dr = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 異動決定処理をします
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateTransferDecisionClass()
        ' Saves every grid row the user modified, one row at a time and in employee then
        ' start-date order. Each row produces a DataSet holding rows for section history, post
        ' history and the application. Each of these rows carries a RowState column that tells the
        ' business layer which operation to apply.
        Dim dtTransferApplicationB As Business.dtTransferApplicationB = Nothing
        Dim dtSectionHistoryB As Business.dtSectionHistoryB
        Dim dtPostHistoryB As Business.dtPostHistoryB
        Dim updatingTransferApplication As DataTable = Nothing
        Dim updatingPostHistory As DataTable = Nothing
        Dim updatingSectionHistory As DataTable = Nothing

        Dim sectionHistoryDR As DataRow = Nothing
        Dim postHistoryDR As DataRow = Nothing
        Dim transferDecisionClass As EnumDefine.TransferDecisionClass
        Dim transferDecisionClassString As String

        Dim viewTransferInfo As DataTable = Nothing
        Dim viewTransferInfoDR As DataRow = Nothing

        Dim dsDataAll As New DataSet
        Dim upperRow As DataRow = Nothing
        Dim startDateString As String
        Dim previousEndDateString As String

        Dim nSearchID As Decimal
        Dim isModifiedSectionName As Boolean
        Dim isModifiedPostName As Boolean

        Dim lastSectionName As String
        Dim lastPostName As String

        Dim lastSectionHistoryInfoDR As DataRow = Nothing
        Dim lastPostHistoryInfoDR As DataRow = Nothing

        Dim lastStartDateString As String
        Try

            dtTransferApplicationB = New Business.dtTransferApplicationB
            ' The three working tables take their columns from the business layer. A RowState
            ' column is added to each so that a row can state the operation it stands for.
            updatingTransferApplication = dtTransferApplicationB.GetTableSchema
            updatingTransferApplication.Columns.Add("RowState")

            'テーブル生成
            dtSectionHistoryB = New Business.dtSectionHistoryB
            updatingSectionHistory = dtSectionHistoryB.GetTableSchema
            updatingSectionHistory.Columns.Add("RowState")

            'テーブル生成
            dtPostHistoryB = New Business.dtPostHistoryB
            updatingPostHistory = dtPostHistoryB.GetTableSchema
            updatingPostHistory.Columns.Add("RowState")

            ' 編集中のセルと行を確定させる。確定前の行は Unchanged のままで、登録されない
            dgvTransferApplicationInfo.EndEdit()
            ' Ending the current edit through the binding context pushes the pending value into
            ' the DataRow, so the row turns Modified.
            dgvTransferApplicationInfo.BindingContext(dgvTransferApplicationInfo.DataSource).EndCurrentEdit()
            ' Copy keeps each row's RowState, so the loop below can still tell edited rows apart
            ' from the rest.
            viewTransferInfo = CType(dgvTransferApplicationInfo.DataSource, DataTable).Copy

            ' Sorting by employee number and then start date handles an employee's applications in
            ' date order. Each row is saved before the next is read, so a later application's
            ' GetLastInfo sees the history the earlier one wrote.
            viewTransferInfo.DefaultView.Sort = String.Format("{0} ASC, {1} ASC", ViewPhyColumn.EmployeeNo.ToString, ViewPhyColumn.StartDate)

            '対象データ所得
            For Each drv As DataRowView In viewTransferInfo.DefaultView

                ' The DefaultView is walked, so rows come in the sort order set above, not in
                ' table order.
                viewTransferInfoDR = drv.Row

                '更新時
                If viewTransferInfoDR.RowState = DataRowState.Modified Then

                    ' The DataSet and the three working tables are emptied for each saved row, so
                    ' each ExcuteTransferData call carries only that row's changes. Clone keeps
                    ' the columns and drops the rows.
                    dsDataAll.Clear()

                    'テーブルを消してクリア
                    updatingTransferApplication = updatingTransferApplication.Clone
                    updatingSectionHistory = updatingSectionHistory.Clone
                    updatingPostHistory = updatingPostHistory.Clone

                    '画面項目から取得
                    transferDecisionClassString = viewTransferInfoDR(ViewPhyColumn.DecisionClass.ToString).ToString

                    If transferDecisionClassString <> String.Empty Then

                        ' Turns the chosen enum name back into its numeric code as text, the
                        ' format the application row stores and the search reads.
                        transferDecisionClass = CType(CInt(System.Enum.Parse(GetType(EnumDefine.TransferDecisionClass), transferDecisionClassString)), EnumDefine.TransferDecisionClass)
                        transferDecisionClassString = CStr(CInt(transferDecisionClass))
                        ' Only 決定 writes history. Any other decision updates the application row
                        ' alone.
                        If transferDecisionClass = EnumDefine.TransferDecisionClass.決定 Then

                            '履歴追加済みフラグ
                            isModifiedSectionName = False
                            ' Both flags are reset for each row. Each flag ends True when a new
                            ' open-ended history row must be added: when the name changed or there
                            ' is no earlier history.
                            isModifiedPostName = False
                            'サーチID設定
                            nSearchID = CDec(viewTransferInfoDR(ViewPhyColumn.TransferID.ToString))

                            lastSectionName = viewTransferInfoDR(ViewPhyColumn.SectionName.ToString).ToString
                            lastPostName = viewTransferInfoDR(ViewPhyColumn.PostName.ToString).ToString
                            startDateString = viewTransferInfoDR(ViewPhyColumn.StartDate.ToString).ToString.Replace("/", String.Empty)

                            '年月日変換
                            previousEndDateString = Smart.Common.ClassLibrary.ConvertUtility.ConvertDate(startDateString, "yyyyMMdd", "yyyy/MM/dd")
                            ' The previous history entry should end the day before the new one
                            ' starts. The text goes through a real date so month and year
                            ' boundaries work: a start on the first of March gives the last day of
                            ' February, leap years included, written as yyyyMMdd.
                            previousEndDateString = DateAdd(DateInterval.Day, CDbl(-1), CDate(previousEndDateString)).ToString("yyyyMMdd")

                            '最終の部署履歴情報を取得
                            lastSectionHistoryInfoDR = dtSectionHistoryB.GetLastInfo(nSearchID)

                            If Not lastSectionHistoryInfoDR Is Nothing Then

                                ' The stored section name is the five name parts joined without
                                ' separators. It is compared with the grid's section text to
                                ' decide whether the section really changes.
                                Dim storedSectionName As String = String.Format("{0}{1}{2}{3}{4}", _
                                                                          lastSectionHistoryInfoDR("SectionName1"), _
                                                                          lastSectionHistoryInfoDR("SectionName2"), _
                                                                          lastSectionHistoryInfoDR("SectionName3"), _
                                                                          lastSectionHistoryInfoDR("SectionName4"), _
                                                                          lastSectionHistoryInfoDR("SectionName5"))

                                lastStartDateString = lastSectionHistoryInfoDR("StartDate").ToString

                                '更新する場合
                                If lastSectionName <> storedSectionName Then
                                    ' Both values are fixed-width yyyyMMdd text, so comparing them
                                    ' as strings orders them by date. A start on or before the
                                    ' latest stored start is rejected, and the exception ends the
                                    ' whole save loop.
                                    If startDateString <= lastStartDateString Then
                                        Throw New Common.Exceptions.InputItemCheckException(Nothing, "過去の異動申請は登録できません")
                                    End If

                                    '終了年月日を更新する
                                    sectionHistoryDR = updatingSectionHistory.NewRow
                                    'ビジネスロジック固有項目設定
                                    sectionHistoryDR("EmployeeID") = lastSectionHistoryInfoDR("EmployeeID")
                                    sectionHistoryDR("SectionID") = lastSectionHistoryInfoDR("SectionID")
                                    sectionHistoryDR("StartDate") = lastSectionHistoryInfoDR("StartDate")
                                    sectionHistoryDR("EndDate") = lastSectionHistoryInfoDR("EndDate")
                                    '削除用RowState
                                    sectionHistoryDR("RowState") = DataRowState.Deleted
                                    updatingSectionHistory.Rows.Add(sectionHistoryDR)

                                    '終了年月日を更新する
                                    sectionHistoryDR = updatingSectionHistory.NewRow
                                    'ビジネスロジック固有項目設定
                                    sectionHistoryDR("EmployeeID") = lastSectionHistoryInfoDR("EmployeeID")
                                    sectionHistoryDR("SectionID") = lastSectionHistoryInfoDR("SectionID")
                                    sectionHistoryDR("StartDate") = lastSectionHistoryInfoDR("StartDate")
                                    sectionHistoryDR("EndDate") = previousEndDateString
                                    '変更用RowState
                                    sectionHistoryDR("RowState") = DataRowState.Added
                                    updatingSectionHistory.Rows.Add(sectionHistoryDR)

                                    ' The section changed, so a new entry starting on the
                                    ' application's start date is added further down.
                                    isModifiedSectionName = True
                                Else
                                    ' When the name is unchanged, no section history row is
                                    ' written for this application.
                                    isModifiedSectionName = False
                                End If
                            Else
                                ' An employee with no section history yet simply gets the new
                                ' entry.
                                isModifiedSectionName = True
                            End If

                            lastPostHistoryInfoDR = dtPostHistoryB.GetLastInfo(nSearchID)

                            If Not lastPostHistoryInfoDR Is Nothing Then

                                ' The last post entry's StartDate is checked the same way as for sections.
                                lastStartDateString = lastPostHistoryInfoDR("StartDate").ToString

                                '更新する場合
                                If lastPostName <> lastPostHistoryInfoDR("PostName").ToString Then

                                    If startDateString <= lastStartDateString Then
                                        Throw New Common.Exceptions.InputItemCheckException(Nothing, "過去の異動申請は登録できません")
                                    End If

                                    '終了年月日を更新する
                                    postHistoryDR = updatingPostHistory.NewRow
                                    postHistoryDR("EmployeeID") = lastPostHistoryInfoDR("EmployeeID")
                                    postHistoryDR("PostID") = lastPostHistoryInfoDR("PostID")
                                    postHistoryDR("StartDate") = lastPostHistoryInfoDR("StartDate")
                                    postHistoryDR("EndDate") = lastPostHistoryInfoDR("EndDate")
                                    '削除用RowState
                                    postHistoryDR("RowState") = DataRowState.Deleted
                                    updatingPostHistory.Rows.Add(postHistoryDR)

                                    postHistoryDR = updatingPostHistory.NewRow
                                    postHistoryDR("EmployeeID") = lastPostHistoryInfoDR("EmployeeID")
                                    postHistoryDR("PostID") = lastPostHistoryInfoDR("PostID")
                                    postHistoryDR("StartDate") = lastPostHistoryInfoDR("StartDate")
                                    '終了年月日を更新する
                                    postHistoryDR("EndDate") = previousEndDateString
                                    '変更用RowState
                                    postHistoryDR("RowState") = DataRowState.Added
                                    updatingPostHistory.Rows.Add(postHistoryDR)

                                    isModifiedPostName = True
                                Else
                                    isModifiedPostName = False
                                End If
                            Else
                                ' With no post history yet, the new post entry is added without
                                ' closing anything.
                                isModifiedPostName = True
                            End If

                            'テーブルデータセット
                            If isModifiedSectionName = True Then

                                'ビジネスロジック固有項目設定
                                sectionHistoryDR = updatingSectionHistory.NewRow
                                sectionHistoryDR("EmployeeID") = viewTransferInfoDR(ViewPhyColumn.TransferID.ToString)
                                sectionHistoryDR("SectionID") = viewTransferInfoDR(ViewPhyColumn.SectionID.ToString)
                                sectionHistoryDR("StartDate") = startDateString
                                sectionHistoryDR("EndDate") = Date.MaxValue.ToString("yyyyMMdd")
                                sectionHistoryDR("RowState") = DataRowState.Added
                                updatingSectionHistory.Rows.Add(sectionHistoryDR)
                            End If

                            If isModifiedPostName = True Then
                                ' The new post entry gets the same open-ended span, keyed by the
                                ' employee ID parsed into nSearchID.
                                postHistoryDR = updatingPostHistory.NewRow
                                postHistoryDR("EmployeeID") = nSearchID
                                postHistoryDR("PostID") = viewTransferInfoDR(ViewPhyColumn.PostID.ToString)
                                postHistoryDR("StartDate") = startDateString
                                postHistoryDR("EndDate") = Date.MaxValue.ToString("yyyyMMdd")
                                postHistoryDR("RowState") = DataRowState.Added
                                updatingPostHistory.Rows.Add(postHistoryDR)
                            End If

                        End If

                    Else
                        ' A blank decision is saved as an empty class, and no history is written.
                        ' This lets the user clear an earlier choice that was saved but not yet
                        ' reloaded.
                        transferDecisionClassString = String.Empty
                    End If

                    '異動申請情報作成
                    upperRow = updatingTransferApplication.NewRow
                    ' 固有内容
                    upperRow("TransferApplicationID") = viewTransferInfoDR(ViewPhyColumn.ApplicationID.ToString)
                    ' 固有内容
                    upperRow("TransferApplicationDate") = viewTransferInfoDR(ViewPhyColumn.ApplicationDate.ToString)
                    ' 固有内容
                    upperRow("TransferDecisionClass") = transferDecisionClassString
                    'rowstate
                    upperRow("RowState") = DataRowState.Modified.ToString
                    updatingTransferApplication.Rows.Add(upperRow)

                    If 0 < updatingTransferApplication.Rows.Count Then

                        ' The three tables are merged in the order section history, post history,
                        ' application. All three go to the business layer in one call for this
                        ' grid row.
                        dsDataAll.Merge(updatingSectionHistory)
                        dsDataAll.Merge(updatingPostHistory)
                        dsDataAll.Merge(updatingTransferApplication)

                        ' データの更新
                        dtTransferApplicationB.ExcuteTransferData(dsDataAll)

                    End If

                End If
            Next

        Catch ex As Exception
            Throw
        Finally
            ' Disposes the working DataSet and tables whether the save succeeded or failed.
            If Not dsDataAll Is Nothing Then
                dsDataAll.Dispose()
                dsDataAll = Nothing
            End If
            If Not viewTransferInfo Is Nothing Then
                viewTransferInfo.Dispose()
                viewTransferInfo = Nothing
            End If
            If Not updatingTransferApplication Is Nothing Then
                updatingTransferApplication.Dispose()
                updatingTransferApplication = Nothing
            End If
            If Not updatingSectionHistory Is Nothing Then
                updatingSectionHistory.Dispose()
                updatingSectionHistory = Nothing
            End If
            If Not updatingPostHistory Is Nothing Then
                updatingPostHistory.Dispose()
                updatingPostHistory = Nothing
            End If
            dtTransferApplicationB = Nothing
            dtTransferApplicationB = Nothing
            dtPostHistoryB = Nothing

            viewTransferInfoDR = Nothing
            upperRow = Nothing
            lastSectionHistoryInfoDR = Nothing
            sectionHistoryDR = Nothing
            lastPostHistoryInfoDR = Nothing
            postHistoryDR = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' 異動申請表示用データテーブルを生成する処理です。
    ''' </summary>
    ''' <returns>生成したDataTable</returns>
    ''' <remarks></remarks>
    Private Function MakeTransferApplicationTable() As DataTable
        ' Builds the empty display table. Its columns are named after ViewPhyColumn in the same
        ' order as the grid columns, and Columns.Add with only a name makes every column a String
        ' column.
        Try
            Using dt As New DataTable

                dt.Columns.Add(ViewPhyColumn.DecisionClass.ToString)
                dt.Columns.Add(ViewPhyColumn.EmployeeNo.ToString)
                dt.Columns.Add(ViewPhyColumn.EmployeeName.ToString)
                dt.Columns.Add(ViewPhyColumn.SectionName.ToString)
                dt.Columns.Add(ViewPhyColumn.PostName.ToString)
                dt.Columns.Add(ViewPhyColumn.StartDate.ToString)
                dt.Columns.Add(ViewPhyColumn.ApplicationID.ToString)
                dt.Columns.Add(ViewPhyColumn.ApplicationDate.ToString)
                dt.Columns.Add(ViewPhyColumn.TransferID.ToString)
                dt.Columns.Add(ViewPhyColumn.SectionID.ToString)
                dt.Columns.Add(ViewPhyColumn.PostID.ToString)

                Return dt

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データグリッドビューのスタイルを初期化する処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataGridViewStyle()
        Dim dt As DataTable = Nothing
        Try
            ' Clears any existing columns before adding, so calling this again does not double the
            ' grid's columns.
            With Me.dgvTransferApplicationInfo.Columns

                '件数が１件以上なら
                If 0 < .Count Then
                    .Clear()
                End If

                ' The decision column is added first, at index 0, which is the index
                ' SetReadOnlyCellStyle colours. It is built as a combo column whose list is
                ' attached later from m_decisionClassCandidate.
                .Add(Classes.MakeDataGridViewDataGridViewComboBoxColumn(ViewPhyColumn.DecisionClass.ToString, _
                                                                        ViewPhyColumn.DecisionClass.ToString, _
                                                                        Nothing, _
                                                                        ViewLogColumn.承認.ToString, _
                                                                        70, _
                                                                        False, _
                                                                        True, _
                                                                        1, _
                                                                        8, _
                                                                        DataGridViewContentAlignment.MiddleLeft, _
                                                                        DataGridViewTriState.NotSet, _
                                                                        True, _
                                                                        DataGridViewComboBoxDisplayStyle.[Nothing], _
                                                                        DataGridViewColumnSortMode.Automatic, _
                                                                        String.Empty))


                ' The text columns follow in ViewPhyColumn order. InitializeColumnWidth reapplies
                ' the widths given here for the first five columns: 100, 136, 400 and 130.
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeNo.ToString, _
                                                           ViewLogColumn.社員番号.ToString, _
                                                           100, _
                                                           True, _
                                                           True, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.NotSet, _
                                                           True, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeName.ToString, _
                                                           ViewLogColumn.氏名.ToString, _
                                                           136, _
                                                           True, _
                                                           True, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.NotSet, _
                                                           True, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.SectionName.ToString, _
                                                           ViewLogColumn.部署.ToString, _
                                                           400, _
                                                           True, _
                                                           True, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.NotSet, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.PostName.ToString, _
                                                           ViewLogColumn.役職.ToString, _
                                                           130, _
                                                           True, _
                                                           True, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.NotSet, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.StartDate.ToString, _
                                                           ViewLogColumn.適用開始日.ToString, _
                                                           100, _
                                                           True, _
                                                           True, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.NotSet, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                ' The application ID, application date, employee ID, section ID and post ID
                ' columns carry the keys the update reads back from each row. Unlike the five
                ' columns before them, they are created with False and DataGridViewTriState.True
                ' in the fifth and seventh arguments.
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.ApplicationID.ToString, _
                                                           ViewLogColumn.異動申請ID.ToString, _
                                                           100, _
                                                           True, _
                                                           False, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.True, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.ApplicationDate.ToString, _
                                                           ViewLogColumn.申請日.ToString, _
                                                           100, _
                                                           True, _
                                                           False, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.True, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.TransferID.ToString, _
                                                           ViewLogColumn.対象社員ID.ToString, _
                                                           100, _
                                                           True, _
                                                           False, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.True, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.SectionID.ToString, _
                                                           ViewLogColumn.部署ID.ToString, _
                                                           100, _
                                                           True, _
                                                           False, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.True, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
                .Add(Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.PostID.ToString, _
                                                           ViewLogColumn.役職ID.ToString, _
                                                           100, _
                                                           True, _
                                                           False, _
                                                           DataGridViewContentAlignment.MiddleLeft, _
                                                           DataGridViewTriState.True, _
                                                           False, _
                                                           DataGridViewColumnSortMode.Automatic, _
                                                           32767, _
                                                           String.Empty))
            End With
            ' Binds an empty table with the display schema so the first search has a DataSource to
            ' clone. Disabling AllowNew keeps the grid from offering a new-row line.
            dt = MakeTransferApplicationTable()
            dt.DefaultView.AllowNew = False
            Me.dgvTransferApplicationInfo.DataSource = dt

            'タブ遷移を制御
            Me.dgvTransferApplicationInfo.TabStop = False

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
    ''' 指定されたグリッドの列幅を初期化する処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeColumnWidth()
        Try
            With dgvTransferApplicationInfo
                ' Sets the same widths the columns were created with, so any resizing is undone
                ' each time a search rebinds the grid.
                .Columns(ViewPhyColumn.DecisionClass.ToString).Width = 70
                .Columns(ViewPhyColumn.EmployeeNo.ToString).Width = 100
                .Columns(ViewPhyColumn.EmployeeName.ToString).Width = 136
                .Columns(ViewPhyColumn.SectionName.ToString).Width = 400
                .Columns(ViewPhyColumn.PostName.ToString).Width = 130
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 入力不可セルのスタイル設定をします
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetReadOnlyCellStyle()
        Dim dr As DataRow

        Try

            ' Walks the grid rows by position and reads each bound DataRow. Because colour is set
            ' per grid cell, this runs after every search and every sort.
            For i As Integer = 0 To Me.dgvTransferApplicationInfo.Rows.Count - 1

                dr = CType(Me.dgvTransferApplicationInfo.Rows(i).DataBoundItem, DataRowView).Row

                ' Greys the decision cell only for rows that have not been modified and already
                ' hold a decision, the same test CellBeginEdit uses to refuse editing. The colour
                ' only marks these cells; the lock itself is in CellBeginEdit.
                If dr.RowState = DataRowState.Unchanged AndAlso dr(ViewPhyColumn.DecisionClass.ToString).Equals(String.Empty) = False Then
                    Me.dgvTransferApplicationInfo.Item(0, i).Style.BackColor = Define.ConstantDefine.ReadOnlyCellBackColor
                End If

            Next

        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 異動決定区分候補を得ます。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetTransferDecisionClassCandidate()
        Dim cd As String
        Try

            ' The table and its single column share the DecisionClass name used by the grid's
            ' combo column.
            m_decisionClassCandidate = New DataTable
            m_decisionClassCandidate.TableName = ViewPhyColumn.DecisionClass.ToString

            m_decisionClassCandidate.Columns.Add(ViewPhyColumn.DecisionClass.ToString)

            ' The blank first entry lets a user return a decision to empty; the update saves that
            ' as an empty class.
            m_decisionClassCandidate.Rows.Add(New Object() {String.Empty})

            ' Enum.GetNames returns the names ordered by their underlying values, so the choices
            ' appear in that order after the blank.
            For Each cd In System.Enum.GetNames(GetType(EnumDefine.TransferDecisionClass))
                m_decisionClassCandidate.Rows.Add(New Object() {cd})
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 表示内容をクリアします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearFormView()
        ' Empties every filter and the result count, and unbinds the grid. Load fills in default
        ' values and rebinds an empty table right after this.
        txtEmployeeNoFrom.Clear()
        txtEmployeeNoTo.Clear()
        txtTransferApplicationDateFrom.Clear()
        txtTransferApplicationDateTo.Clear()
        txtStartDateFrom.Clear()
        txtStartDateTo.Clear()
        lblSearchResult.Text = String.Empty
        dgvTransferApplicationInfo.DataSource = Nothing
    End Sub
#End Region
End Class
