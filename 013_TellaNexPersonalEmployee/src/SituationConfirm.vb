' Searches transfer applications by employee-number range, application-date range, start-date
' range and approval result, lists the matches in a grid, and prints one of two reports for the
' rows the user ticks. On load the form fills the search boxes with the widest defaults and binds
' an empty table to the grid. F5 runs CheckBeforeSearch and then SearchTransferApplicationData,
' which clones the bound table's schema, fills the clone from dtTransferApplicationB and rebinds
' it. F9 and F10 both collect the ticked IDs through GetTargetApplicationIDList, fetch rows from
' rtEmployeeReportB and show a Crystal Reports document in a modal ReportViewer. ViewPhyColumn
' names link the grid columns, the DataTable columns and the cell lookups, so all three must
' change together.
Imports TellaNex.Common.Forms
Imports TellaNex.Common
Imports TellaNex.Define
Imports TellaNex.Business
Imports TellaNex.Personal.Employee.Reports
Imports Smart.Common.ClassLibrary.ConvertUtility
Imports CrystalDecisions.CrystalReports.Engine

''' -----------------------------------------------------------------------------
''' Project	: 人事マスタ管理
''' Class	: SituationConfirm
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     申請状況確認を表すクラスです。
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class SituationConfirm : Inherits TellaNex.Common.Forms.InputLogBaseForm

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     DataGridView の表示項目列番を定数に置き換えます。
    ''' </summary>
    ''' <remarks>
    '''     コード内の非直接的な値設定を防止します。
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Enum ViewPhyColumn As Integer

        '-- 出力区分
        OutPut

        '-- 承認結果
        TransferDecisionClass

        '-- 社員番号
        EmployeeNo

        '-- 氏名
        EmployeeName

        '-- 部署
        SectionName

        '-- 役職
        PostName

        '-- 適用開始日
        StartDate

        '-- 異動申請ID
        TransferApplicationID

    End Enum

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     DataGridView の表示項目ヘッダ名を定数に置き換えます。
    ''' </summary>
    ''' <remarks>
    '''     コード内の非直接的な値設定を防止します。
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Enum ViewLogColumn As Integer

        '-- 出力区分
        出

        '-- 承認結果
        承認結果

        '-- 社員番号
        社員番号

        '-- 氏名
        氏名

        '-- 部署
        部署

        '-- 役職
        役職

        '-- 適用開始日
        適用開始日

        '-- 異動申請ID
        異動申請ID

    End Enum

#Region " Constructor "

    ''' <summary>
    '''     コンストラクタです。
    ''' </summary>
    ''' <param name="loginInfo">
    '''     ログイン情報
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal loginInfo As String)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' ログイン情報を設定
        m_loginInfo = Common.Classes.DecryptLoginInfo(loginInfo)

    End Sub

    ''' <summary>
    '''     コンストラクタです。
    ''' </summary>
    ''' <param name="loginInfo">
    '''     ログイン情報
    ''' </param>
    ''' <param name="ownerFormTitle">
    '''     起動画面名
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' ログイン情報を設定
        m_loginInfo = Common.Classes.DecryptLoginInfo(loginInfo)

        ' 起動元フォームタイトルを設定
        Me.OwnerFormTitle = ownerFormTitle

    End Sub

#End Region

#Region "プロパティ"
#End Region

#Region "イベント処理"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     一覧画面起動時の処理です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub EmployeeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The two characters are the default bounds of the employee-number range. '0' is the lower
        ' bound and a run of 'Z' is the upper bound.
        Dim fromValue As Char
        Dim toValue As Char

        ' Steps run in a fixed order. ClearFormView empties the boxes before the defaults are
        ' written. It also unbinds the grid, so InitializeDataGridViewStyle must come after it to
        ' bind a table that SearchTransferApplicationData can clone.
        Try

            '-- 検索条件初期値設定（後にDBから取得）
            fromValue = "0"c
            toValue = "Z"c

            '-- ツールチップ設定
            SetToolTip()

            '-- フォームの初期化
            ClearFormView()

            '-- 検索項目初期化
            txtEmployeeNoFrom.Text = CStr(fromValue)
            ' PadLeft with 'Z' as the fill character repeats 'Z' to the full employee-number
            ' length. For example, a LENGTH_EMPLOYEENO of 8 yields "ZZZZZZZZ".
            txtEmployeeNoTo.Text = CStr(toValue).PadLeft(Common.Constants.LENGTH_EMPLOYEENO, toValue)
            ' DateTime.MinValue and DateTime.MaxValue, formatted as yyyy/MM/dd, give the earliest
            ' and latest possible dates. An untouched search therefore covers every application
            ' date and start date.
            txtTransferApplicationDateFrom.Text = DateTime.MinValue.ToString("yyyy/MM/dd")
            txtTransferApplicationDateTo.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")
            txtStartDateFrom.Text = DateTime.MinValue.ToString("yyyy/MM/dd")
            txtStartDateTo.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")

            '-- 承認項目設定
            cboDecisionClass.Items.AddRange([Enum].GetNames(GetType(EnumDefine.TransferDecisionClass)))
            ' The leading empty entry means "any approval result". SearchTransferApplicationData
            ' passes an empty string through unchanged when it is selected.
            cboDecisionClass.Items.Insert(0, String.Empty)

            '-- グリッド用項目初期化
            InitializeDataGridViewStyle()

        Catch ex As Exception

            ' Any failure during setup is shown as a message box and the form stays open. A grid
            ' left unbound would make a later search fail when it tries to clone the DataSource.
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     InputLogKeepList を非表示にします。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, dgvTransferApplicationInfo.Enter

        ' lstInputLog is not declared in this class. It is hidden whenever focus enters a function
        ' key or the grid. Control_Enter handles the same Enter events as well.
        Me.lstInputLog.Visible = False

    End Sub

    ''' <summary>
    '''     終了ボタンクリック時の処理です。
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click

        ' Closing is wrapped in the same message-box handler as the other buttons.
        Try

            ' フォームを終了
            Me.Close()

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub

    ''' <summary>
    '''     要望入力ボタンクリック時の処理です。
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click

        ' RequestInput takes the login information in encrypted form, the same form this class's
        ' constructors receive. That is why m_loginInfo is encrypted again before being passed on.
        Try

            ' ログイン情報を暗号化
            Dim encryptedLoginInfo As String = Common.Classes.EncryptLoginInfo(m_loginInfo)

            ' 自分自身を非表示
            Me.Hide()

            ' 要望入力画面を表示
            Using frmRequestInput As New Common.Forms.RequestInput(encryptedLoginInfo, MyBase.FormTitle)
                ' This form stays hidden while the modal request screen is open. The Finally block
                ' makes it visible again even if creating or showing that screen throws.
                frmRequestInput.ShowDialog()
            End Using

        Catch ex As Exception
            ' 例外メッセージを表示
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' 閉じられたとき表示
            Me.Visible = True
        End Try

    End Sub

    ''' <summary>
    '''     検索実行ボタンクリック時の処理です。
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click

        ' If CheckBeforeSearch throws, SearchTransferApplicationData is skipped. The grid keeps
        ' its previous contents and only the message is shown.
        Try

            '-- 入力チェック
            CheckBeforeSearch()

            '-- データ検索
            SearchTransferApplicationData()

        Catch ex As Exception

            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     辞令出力処理です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnF9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF9.Click

        ' appIDMatrix holds the distinct ticked application IDs. dt holds the report rows and is
        ' disposed in Finally.
        Dim appIDMatrix As Decimal()
        Dim dt As DataTable = Nothing
        Dim rEmployeeReportB As rtEmployeeReportB

        ' The cursor is reset before ShowDialog so the viewer does not open with a wait cursor.
        ' The Finally block resets it again for error paths.
        Try

            ' カーソルを待機に変更
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' 出力対象異動申請ID配列を取得
            appIDMatrix = GetTargetApplicationIDList()

            ' ビジネスクラスの生成
            rEmployeeReportB = New rtEmployeeReportB(m_loginInfo.OperatorID)

            ' 辞令出力データの取得
            dt = rEmployeeReportB.GetLetterOfAppointmentListData(appIDMatrix)

            ' レポートオブジェクトに出力データを設定
            Using report As New LetterOfAppointment
                ' SetDataSource hands the fetched rows to the LetterOfAppointment report document.
                report.SetDataSource(dt)

                ' 帳票ビューアオブジェクトに出力データを設定
                Using objViewer As New Forms.ReportViewer
                    ' The Using blocks dispose the viewer and the report only after ShowDialog
                    ' returns, that is, after the user closes the viewer.
                    objViewer.crvReportViewer.ReportSource = report

                    ' カーソルを元に戻す
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    ' 帳票ビューアを表示
                    objViewer.ShowDialog()

                End Using

            End Using

        Catch ex As Exception

            ' Any failure while fetching data, building the report or showing it ends here. The
            ' Finally block still restores the cursor and disposes dt.
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' カーソルを元に戻す
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' リソースを開放
            If dt IsNot Nothing Then
                ' dt is Nothing if the failure happened before GetLetterOfAppointmentListData
                ' returned, which is why it is checked first.
                dt.Dispose()
                dt = Nothing
            End If

            rEmployeeReportB = Nothing

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     社員一覧出力処理です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnF10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF10.Click

        ' Follows the same steps as btnF9_Click, but calls GetSituatuinConfirmListData and fills a
        ' SituationConfirmList report instead.
        Dim appIDMatrix As Decimal()
        Dim dt As DataTable = Nothing
        Dim rEmployeeReportB As rtEmployeeReportB

        ' The cursor handling matches btnF9_Click: Default is set just before ShowDialog and again
        ' in Finally.
        Try

            ' カーソルを待機に変更
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' 出力対象異動申請ID配列を取得
            appIDMatrix = GetTargetApplicationIDList()

            ' ビジネスクラスの生成
            rEmployeeReportB = New rtEmployeeReportB(m_loginInfo.OperatorID)

            ' 社員一覧出力データの取得
            dt = rEmployeeReportB.GetSituatuinConfirmListData(appIDMatrix)

            ' レポートオブジェクトに出力データを設定
            Using report As New SituationConfirmList
                ' Rows from GetSituatuinConfirmListData become the data source of the
                ' SituationConfirmList report.
                report.SetDataSource(dt)

                ' 帳票ビューアオブジェクトに出力データを設定
                Using objViewer As New Forms.ReportViewer
                    objViewer.crvReportViewer.ReportSource = report

                    ' カーソルを元に戻す
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    ' 帳票ビューアを表示
                    objViewer.ShowDialog()

                End Using

            End Using

        Catch ex As Exception

            ' The message box reports the failure and the Finally block below restores the cursor.
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' カーソルを元に戻す
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' リソースを開放
            If dt IsNot Nothing Then
                ' dt is disposed only when the data fetch succeeded.
                dt.Dispose()
                dt = Nothing
            End If

            rEmployeeReportB = Nothing

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     フォーカス取得時のイベントです。ヘルプにテキストを表示します。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, txtEmployeeNoFrom.Enter, txtEmployeeNoTo.Enter, txtTransferApplicationDateFrom.Enter, txtTransferApplicationDateTo.Enter, txtStartDateFrom.Enter, txtStartDateTo.Enter, dgvTransferApplicationInfo.Enter

        ' The focused control's tooltip text is copied to the status-strip label. The texts set in
        ' SetToolTip therefore double as status-bar help for the keys, search boxes and grid.
        tsslDescription.Text = ttipDescription.GetToolTip(DirectCast(sender, Control))

    End Sub

#End Region

#Region "メソッド"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     ツールチップヘルプの設定を行います。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub SetToolTip()

        Try

            ' When no launching form title was given, the Esc tooltip falls back to a generic menu
            ' message instead of naming the caller.
            If Me.OwnerFormTitle = String.Empty Then
                ttipDescription.SetToolTip(btnEsc, String.Format("メニューに戻ります"))
            Else
                ttipDescription.SetToolTip(btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
            ' Keys with no handler in this class get a blank-looking text, so Control_Enter shows
            ' an empty description for them.
            ttipDescription.SetToolTip(btnF2, "　")
            ttipDescription.SetToolTip(btnF3, "　")
            ttipDescription.SetToolTip(btnF4, "　")
            ttipDescription.SetToolTip(btnF5, "申請データを検索します")
            ttipDescription.SetToolTip(btnF6, "　")
            ttipDescription.SetToolTip(btnF7, "　")
            ttipDescription.SetToolTip(btnF8, "　")
            ttipDescription.SetToolTip(btnF9, "辞令を発行します")
            ttipDescription.SetToolTip(btnF10, "社員一覧を発行します")
            ttipDescription.SetToolTip(btnF11, "　")
            ttipDescription.SetToolTip(btnF12, "　")

            ' The message uses the employee-number label's current text as the field name, so
            ' renaming the label changes the help text too.
            ttipDescription.SetToolTip(txtEmployeeNoFrom, String.Format("{0}(開始)は{1}文字以下で入力してください", lblEmployeeNoTitle.Text, 20))
            ttipDescription.SetToolTip(txtEmployeeNoTo, String.Format("{0}(終了)は{1}文字以下で入力してください", lblEmployeeNoTitle.Text, 20))

            ' The date fields are marked required here to match the CheckNotInput calls in
            ' CheckBeforeSearch.
            ttipDescription.SetToolTip(txtTransferApplicationDateFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", lblTransferApplicationDateTitle.Text, 8))
            ttipDescription.SetToolTip(txtTransferApplicationDateTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", lblTransferApplicationDateTitle.Text, 8))

            ttipDescription.SetToolTip(txtStartDateFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", lblStartDateTitle.Text, 8))
            ttipDescription.SetToolTip(txtStartDateTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", lblStartDateTitle.Text, 8))

        Catch ex As Exception

            ' Errors are rethrown so EmployeeList_Load reports them.
            Throw

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     検索実行前チェックです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub CheckBeforeSearch()

        ' cl is created with ttipDescription and disposed in Finally whether or not a check fails.
        Dim cl As CheckLibrary = Nothing

        ' The checks run in order and the first one that throws stops the rest. The
        ' employee-number boxes have no CheckNotInput call, so either may be left blank.
        Try

            '-- CheckLibraryオブジェクトを生成
            cl = New CheckLibrary(ttipDescription)

            '-- 入力項目チェック
            cl.CheckLengthExceeds(txtEmployeeNoFrom, Common.Constants.LENGTH_EMPLOYEENO)
            cl.CheckLengthExceeds(txtEmployeeNoTo, Common.Constants.LENGTH_EMPLOYEENO)
            ' Lengths are checked before the From/To comparison, so CheckGreater only sees values
            ' of acceptable length.
            cl.CheckGreater(txtEmployeeNoFrom, txtEmployeeNoTo, lblEmployeeNoTitle.Text)

            '-- 項目存在チェック
            cl.CheckNotInput(txtTransferApplicationDateFrom)
            ' The limit of 10 is the length of a yyyy/MM/dd string. Each date box is checked for
            ' presence, then length, then date validity, and only then is the From/To order
            ' compared.
            cl.CheckLengthExceeds(txtTransferApplicationDateFrom, 10)
            cl.CheckNotDate(txtTransferApplicationDateFrom, String.Format("{0}(開始)", lblTransferApplicationDateTitle.Text))
            cl.CheckNotInput(txtTransferApplicationDateTo)
            cl.CheckLengthExceeds(txtTransferApplicationDateTo, 10)
            cl.CheckNotDate(txtTransferApplicationDateTo, String.Format("{0}(終了)", lblTransferApplicationDateTitle.Text))

            '-- 項目大小チェック
            cl.CheckGreater(txtTransferApplicationDateFrom, txtTransferApplicationDateTo, lblTransferApplicationDateTitle.Text)

            '-- 項目存在チェック
            cl.CheckNotInput(txtStartDateFrom)
            cl.CheckLengthExceeds(txtStartDateFrom, 10)
            cl.CheckNotDate(txtStartDateFrom, String.Format("{0}(開始)", lblStartDateTitle.Text))
            cl.CheckNotInput(txtStartDateTo)
            cl.CheckLengthExceeds(txtStartDateTo, 10)
            cl.CheckNotDate(txtStartDateTo, String.Format("{0}(終了)", lblStartDateTitle.Text))

            '-- 項目大小チェック
            cl.CheckGreater(txtStartDateFrom, txtStartDateTo, lblStartDateTitle.Text)

        Catch ex As Common.Exceptions.InputItemCheckException

            ' InputItemCheckException is rethrown unchanged, so btnF5_Click shows its message and
            ' no search runs.
            Throw

        Catch ex As Exception

            Throw

        Finally

            ' cl stays Nothing if the CheckLibrary constructor threw, which is why it is checked
            ' before Dispose.
            If Not cl Is Nothing Then
                cl.Dispose()
            End If

            cl = Nothing

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     申請情報検索を行います。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub SearchTransferApplicationData()

        ' dtTransferApp is the table shown in the grid. dtdtTransferApplicationConfirm is the raw
        ' result from dtTransferApplicationB.
        Dim dtTransferApp As DataTable = Nothing
        Dim dtdtTransferApplicationConfirm As DataTable = Nothing
        Dim dtTransferApplicationB As dtTransferApplicationB
        Dim dr As DataRow
        Dim workEnumName As String

        Try

            '-- 初期化
            workEnumName = cboDecisionClass.Text

            ' Enum.Parse turns the selected display name into its integer value, passed as text.
            ' For example, a member whose value is 1 is passed as "1". Text that is not a member
            ' name makes Enum.Parse throw, and btnF5_Click reports it.
            If Not workEnumName = String.Empty Then
                '-- 表示用区分名を物理名に変更
                workEnumName = CStr(CInt([Enum].Parse(GetType(EnumDefine.TransferDecisionClass), cboDecisionClass.Text)))

            End If

            '-- グリッド表示用
            dtTransferApp = DirectCast(dgvTransferApplicationInfo.DataSource, DataTable).Clone
            ' The grid must already be bound to a DataTable (done by InitializeDataGridViewStyle),
            ' otherwise Clone fails on Nothing. Clone copies only the schema, so the new table has
            ' the grid's eight columns and no rows. The DefaultView flags stop the grid from
            ' offering a new-row line or deleting rows.
            dtTransferApp.DefaultView.AllowDelete = False
            dtTransferApp.DefaultView.AllowNew = False

            '-- 検索実行
            dtTransferApplicationB = New dtTransferApplicationB
            ' Slashes are stripped so each date reaches the search as yyyyMMdd. The employee
            ' numbers and the approval value are passed as typed or converted above.
            dtdtTransferApplicationConfirm = dtTransferApplicationB.SearchApplicationInfo(txtEmployeeNoFrom.Text, txtEmployeeNoTo.Text, _
                                                                        txtTransferApplicationDateFrom.Text.Replace("/", String.Empty), txtTransferApplicationDateTo.Text.Replace("/", String.Empty), _
                                                                        txtStartDateFrom.Text.Replace("/", String.Empty), txtStartDateTo.Text.Replace("/", String.Empty), _
                                                                        workEnumName)

            ' Each result row becomes one grid row. No row is filtered out here.
            For Each rowData As DataRow In dtdtTransferApplicationConfirm.Rows

                ' OutPut starts False, so nothing is ticked for printing after a search. The
                ' display name is family name and first name separated by two spaces. StartDate is
                ' reformatted from yyyyMMdd to yyyy/MM/dd by ConvertDate.
                dr = dtTransferApp.NewRow

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.OutPut.ToString) = False

                '----------------------------------------------------------------------------
                workEnumName = rowData.Item("TransferDecisionClass").ToString

                ' The stored approval number is turned back into its member name. A number that is
                ' not a defined member comes out of Enum ToString as the number itself. An empty
                ' value stays empty. A non-numeric value makes CInt throw.
                If Not workEnumName = String.Empty Then
                    '-- 物理名を表示用区分名に変更
                    workEnumName = CType(CInt(workEnumName), EnumDefine.TransferDecisionClass).ToString

                End If

                ' The TransferDecisionClass column holds the display name, not the number.
                dr(ViewPhyColumn.TransferDecisionClass.ToString) = workEnumName

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.EmployeeNo.ToString) = rowData.Item("EmployeeNO").ToString

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.EmployeeName.ToString) = String.Format("{0}  {1}", rowData.Item("FamilyName"), rowData.Item("FirstName"))

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.SectionName.ToString) = rowData.Item("SectionName1").ToString

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.PostName.ToString) = rowData.Item("PostName").ToString

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.StartDate.ToString) = ConvertDate(rowData.Item("StartDate").ToString, "yyyyMMdd", "yyyy/MM/dd")

                '----------------------------------------------------------------------------
                dr(ViewPhyColumn.TransferApplicationID.ToString) = rowData.Item("TransferApplicationID").ToString
                '----------------------------------------------------------------------------

                dtTransferApp.Rows.Add(dr)

            Next

            ' AcceptChanges marks the added rows as unchanged, so the bound view does not treat
            ' them as pending additions.
            dtTransferApp.AcceptChanges()

            ' Rebinding replaces the previous results. Column widths are then reapplied by
            ' InitializeColumnWidth.
            dgvTransferApplicationInfo.DataSource = dtTransferApp

            '-- 画面初期化
            Call InitializeColumnWidth()

            ' The grid takes part in tab order only when it has rows. The count label uses the
            ' ###,##0 format, so 1234 rows shows as "1,234 件" and no rows as "0 件".
            If 0 < dtTransferApp.Rows.Count Then
                dgvTransferApplicationInfo.TabStop = True
            Else
                dgvTransferApplicationInfo.TabStop = False
            End If

            '-- 検索結果欄に件数セット
            lblSearchResult.Text = String.Format("{0} 件", dtTransferApp.Rows.Count.ToString("###,##0"))

        Catch ex As Exception

            ' Errors are rethrown for btnF5_Click to display.
            Throw

        Finally

            ' The Finally block disposes both tables and clears the local references whether the
            ' search succeeded or threw.
            If Not dtTransferApp Is Nothing Then
                dtTransferApp.Dispose()
                dtTransferApp = Nothing
            End If

            If Not dtdtTransferApplicationConfirm Is Nothing Then
                dtdtTransferApplicationConfirm.Dispose()
                dtdtTransferApplicationConfirm = Nothing
            End If

            dtTransferApplicationB = Nothing
            dr = Nothing

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     DataGridView用テーブルオブジェクトを生成します。
    ''' </summary>
    ''' <returns>
    '''     生成済みテーブルオブジェクト
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function MakeTransferApplicationTable() As DataTable

        ' The column order follows ViewPhyColumn. OutPut is typed Boolean for the check-box
        ' column. The other columns are added without a type, so DataTable makes them String,
        ' which is why TransferApplicationID is later read back through CDec.
        Try

            Using dtTransferAppInfo As New DataTable

                '-- 出力区分
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.OutPut.ToString, GetType(System.Boolean))

                '-- 承認結果
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.TransferDecisionClass.ToString)

                '-- 社員番号
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.EmployeeNo.ToString)

                '-- 氏名
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.EmployeeName.ToString)

                '-- 部署
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.SectionName.ToString)

                '-- 役職
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.PostName.ToString)

                '-- 適用開始日
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.StartDate.ToString)

                '-- 異動申請ID
                dtTransferAppInfo.Columns.Add(ViewPhyColumn.TransferApplicationID.ToString)

                ' The table is returned from inside its Using block.
                Return dtTransferAppInfo

            End Using

        Catch ex As Exception

            ' Errors are rethrown to InitializeDataGridViewStyle.
            Throw

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     DataGridView の初期化を行います。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub InitializeDataGridViewStyle()

        ' dtTransferAppInfo is the empty table bound to the grid so that later searches have a
        ' schema to clone.
        Dim dtTransferAppInfo As DataTable = Nothing

        Try

            '-- データグリッド初期化
            With dgvTransferApplicationInfo.Columns
                ' Existing columns are cleared first, so calling this method again does not add a
                ' second set.
                If 0 < .Count Then
                    .Clear()
                End If
                ' Each column is created under its ViewPhyColumn name, the key used by the
                ' DataTable columns and the Cells and Columns lookups. Its header is the matching
                ' ViewLogColumn name. The numbers 25, 90, 100, 130 and 395 are the same widths
                ' InitializeColumnWidth reapplies.
                .Add(Common.Classes.MakeDataGridViewCheckBoxColumn(ViewPhyColumn.OutPut.ToString, ViewLogColumn.出.ToString, 25, _
                    False, True, DataGridViewTriState.False, True, DataGridViewColumnSortMode.Automatic, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.TransferDecisionClass.ToString, ViewLogColumn.承認結果.ToString, 90, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, True, DataGridViewColumnSortMode.Automatic, 32767, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeNo.ToString, ViewLogColumn.社員番号.ToString, 100, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, True, DataGridViewColumnSortMode.Automatic, 32767, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeName.ToString, ViewLogColumn.氏名.ToString, 130, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, True, DataGridViewColumnSortMode.Automatic, 32767, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.SectionName.ToString, ViewLogColumn.部署.ToString, 395, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.PostName.ToString, ViewLogColumn.役職.ToString, 100, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.StartDate.ToString, ViewLogColumn.適用開始日.ToString, 100, _
                    True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))
                ' The application ID column is built like the others except for two arguments. Its
                ' value is what GetTargetApplicationIDList reads for every ticked row.
                .Add(Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.TransferApplicationID.ToString, ViewLogColumn.異動申請ID.ToString, 100, _
                    True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, ""))
            End With

            '-- 空テーブル取得
            dtTransferAppInfo = MakeTransferApplicationTable()
            ' AllowNew is turned off on the empty table's view as well, matching the tables built
            ' by searches.
            dtTransferAppInfo.DefaultView.AllowNew = False

            '-- 空テーブルをセット(スタイル反映用)
            dgvTransferApplicationInfo.DataSource = dtTransferAppInfo

            '-- データ反映は別でするので非表示
            dgvTransferApplicationInfo.TabStop = False

        Catch ex As Exception

            Throw

        Finally

            ' Runs whether or not an exception occurred above.
            If Not dtTransferAppInfo Is Nothing Then
                dtTransferAppInfo.Dispose()
                dtTransferAppInfo = Nothing
            End If

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     グリッドの画面項目幅を再設定します。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub InitializeColumnWidth()

        Try

            ' Only five columns are resized here. The check-box, start-date and application-ID
            ' columns keep the widths they were given when built.
            With dgvTransferApplicationInfo

                .Columns(ViewPhyColumn.TransferDecisionClass.ToString).Width = 90
                .Columns(ViewPhyColumn.EmployeeNo.ToString).Width = 100
                .Columns(ViewPhyColumn.EmployeeName.ToString).Width = 130
                .Columns(ViewPhyColumn.SectionName.ToString).Width = 395
                .Columns(ViewPhyColumn.PostName.ToString).Width = 100

            End With

        Catch ex As Exception
            ' Errors are rethrown to SearchTransferApplicationData.
            Throw

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     対象異動申請ID配列を取得します。
    ''' </summary>
    ''' <returns>対象異動申請ID配列</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function GetTargetApplicationIDList() As Decimal()

        '-- 異動申請ID
        Dim workTransferApplicationID As Decimal

        '-- 配列オブジェクト
        Dim optionMatrix As New ArrayList

        ' Rows are walked in the grid's current display order, so the array follows any sort the
        ' user applied.
        Try

            '-- 行ループ
            For Each row As DataGridViewRow In dgvTransferApplicationInfo.Rows

                ' Only rows whose OutPut check box is ticked are included. After a search every
                ' row starts unticked.
                If CBool(row.Cells(ViewPhyColumn.OutPut.ToString).Value) Then
                    '-- 異動申請ID取得
                    workTransferApplicationID = CDec(row.Cells(ViewPhyColumn.TransferApplicationID.ToString).Value.ToString)

                    ' Duplicate IDs are added only once. For example, ticked rows with IDs 5, 7
                    ' and 5 yield {5, 7}.
                    If Not optionMatrix.Contains(workTransferApplicationID) Then
                        optionMatrix.Add(workTransferApplicationID)

                    End If

                End If

            Next

            ' When nothing is ticked, a zero-length Decimal array is returned, and btnF9_Click and
            ' btnF10_Click pass it on unchanged.
            Return DirectCast(optionMatrix.ToArray(GetType(Decimal)), Decimal())

        Catch ex As Exception

            ' Conversion errors, such as a non-numeric ID, are rethrown to the F9 or F10 handler.
            Throw

        Finally

            optionMatrix = Nothing

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     表示項目をクリアします。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub ClearFormView()

        ' Clears every search box and the result count before EmployeeList_Load writes its
        ' defaults.
        txtEmployeeNoFrom.Clear()
        txtEmployeeNoTo.Clear()
        txtTransferApplicationDateFrom.Clear()
        txtTransferApplicationDateTo.Clear()
        txtStartDateFrom.Clear()
        txtStartDateTo.Clear()
        lblSearchResult.Text = String.Empty
        ' Unbinding leaves the grid without a table until InitializeDataGridViewStyle binds an
        ' empty one.
        dgvTransferApplicationInfo.DataSource = Nothing

    End Sub

#End Region

End Class
