' Drives an employee search screen that can run standalone, be opened from another screen, or act
' as a picker that returns one chosen employee to its caller. The constructors decrypt the login
' info and set the mode flag. Load then fills default search ranges, builds the grid, and relabels
' or unwires the function keys for that mode. F5 validates the criteria and rebuilds the grid from
' the business search. Ticked grid rows feed the F2 edit screen, the F9 and F10 reports, and the
' F12 selection. In picker mode, F12 stores the ticked row, the ShowDialog overload returns OK,
' and the Selected* properties then read that row.
#Region " Imports "
Imports System.Windows.Forms
Imports System.Drawing
Imports TellaNex.Common.Exceptions
Imports TellaNex.Common.Forms
#End Region

''' <summary>
''' 社員一覧クラス
''' </summary>
''' <remarks></remarks>
Public Class EmployeeList
    Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region " Enums "
    ''' <summary>
    ''' DataGridViewカラム定義(ログ)
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewLogColumn
        指定
        社員番号
        氏名
        生年月日
        性別
        電話番号
        社員ID
    End Enum

    ''' <summary>
    ''' DataGridViewカラム定義(物理)
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ViewPhyColumn
        ''' <summary>
        ''' These member names are also the DataTable column names and the grid column names,
        ''' through ToString. Their order matches the grid's column positions, so RowState is cell 0
        ''' and EmployeeID is cell 6, which is how btnF2_Click and the tick loops read them by
        ''' index. ViewLogColumn gives the header text in the same order, so any change to members
        ''' or columns must keep all three in step.
        ''' </summary>
        RowState
        EmployeeNo
        EmployeeName
        Birthday
        Sex
        Telephone
        EmployeeID
    End Enum
#End Region

#Region " Fields "
    ''' <summary>
    ''' True only when the three-argument constructor is given True. It selects picker mode, which
    ''' swaps the F2, F9 and F10 actions for F11 cancel and F12 select in both Load and SetToolTip.
    ''' </summary>
    Private m_isEmployeeSelect As Boolean = False
    ''' <summary>
    ''' Set by btnF12_Click to the data row behind the single ticked grid row. The Selected*
    ''' properties read from it, so it stays Nothing until a selection is made.
    ''' </summary>
    Private m_selectedRow As DataRow = Nothing          ' 選択行
    ''' <summary>
    ''' Starts as Cancel and becomes OK only when btnF12_Click finds a ticked row. Closing through
    ''' Esc, F11 or the window frame therefore leaves Cancel as the ShowDialog result.
    ''' </summary>
    Private m_result As DialogResult = DialogResult.Cancel    ' 処理結果
#End Region

#Region " Properties "
    ''' <summary>
    ''' Converts the EmployeeID text stored in the row back to Decimal. This and the two properties
    ''' below are only meaningful after ShowDialog has returned OK. Before that, m_selectedRow is
    ''' Nothing and reading it raises a NullReferenceException.
    ''' </summary>
    Public ReadOnly Property SelectedEmployeeID() As Decimal
        Get
            Return CDec(m_selectedRow(ViewPhyColumn.EmployeeID.ToString))
        End Get
    End Property
    ''' <summary>
    ''' Returns the employee number as shown in the grid, which is the search result's EmployeeNO
    ''' value converted to text.
    ''' </summary>
    Public ReadOnly Property SelectedEmployeeNo() As String
        Get
            Return m_selectedRow(ViewPhyColumn.EmployeeNo.ToString).ToString()
        End Get
    End Property
    ''' <summary>
    ''' Returns the display name built in SearchEmployeeData: family name and first name joined by
    ''' two spaces, not the separate name parts.
    ''' </summary>
    Public ReadOnly Property SelectedEmployeeName() As String
        Get
            Return m_selectedRow(ViewPhyColumn.EmployeeName.ToString).ToString()
        End Get
    End Property
#End Region

#Region " Constructors "
    ''' <summary>
    ''' コンストラクタ(単体起動)
    ''' </summary>
    ''' <param name="loginInfo">引き渡された暗号化済みログイン情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String)

        ' Standalone start. OwnerFormTitle is not assigned here, and the picker flag stays False.
        MyBase.New()

        ' 初期処理
        Me.InitializeComponent()
        ' The caller passes the login info encrypted, and it is decrypted into m_loginInfo. F1 and
        ' F2 encrypt it again before handing it to child screens. InitializeComponent runs first
        ' so that the controls exist before Load.
        m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
        Me.m_isEmployeeSelect = False
    End Sub

    ''' <summary>
    ''' コンストラクタ(他メニューから起動)
    ''' </summary>
    ''' <param name="loginInfo">引き渡された暗号化済みログイン情報</param>
    ''' <param name="ownerFormTitle">呼び出し元画面のタイトル</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)

        ' Opened from another screen. The caller's title is kept so the Esc and picker tooltips
        ' can name the screen being returned to; the form still runs in normal, non-picker mode.
        MyBase.New()

        ' 初期処理
        Me.InitializeComponent()
        m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
        Me.m_isEmployeeSelect = False
    End Sub

    ''' <summary>
    ''' コンストラクタ(社員選択)
    ''' </summary>
    ''' <param name="loginInfo">引き渡された暗号化済みログイン情報</param>
    ''' <param name="ownerFormTitle">呼び出し元画面のタイトル</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String, ByVal isEmployeeSelect As Boolean)

        ' Picker constructor. Passing True for isEmployeeSelect turns on selection mode; passing
        ' False behaves like the two-argument constructor.
        MyBase.New()

        ' 初期処理
        Me.InitializeComponent()
        m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
        Me.m_isEmployeeSelect = isEmployeeSelect
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' ShowDialogのオーバーライド
    ''' </summary>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog() As DialogResult
        ' Overloads hides the inherited parameterless ShowDialog when it is called through an
        ' EmployeeList reference, and returns m_result instead of the form's own DialogResult. A
        ' caller therefore sees OK only after an F12 selection. A call made through a plain Form
        ' reference reaches the base method and ignores m_result.
        MyBase.ShowDialog()
        Return m_result
    End Function

#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' フォームロード時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub EmployeeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters here. The criteria are cleared before the default ranges are written,
        ' and the grid is rebuilt after ClearFormView has unbound it. Any failure is shown as a
        ' message with code 100 instead of stopping the load.
        Try
            ' These defaults make an untouched search cover every employee number: "0" is the
            ' lower bound and a run of "Z" is the upper bound.
            Dim minEmployeeNo As Char = "0"c
            Dim maxEmployeeNo As Char = "Z"c

            ' ツールチップを設定する
            Me.SetToolTip()
            ' フォームをクリアする
            ClearFormView()
            ' 社員番号の範囲を設定
            txtEmployeeNoFrom.Text = minEmployeeNo
            ' PadLeft fills with the same character up to LENGTH_EMPLOYEENO. For example, a length
            ' of 8 turns "Z" into "ZZZZZZZZ".
            txtEmployeeNoTo.Text = maxEmployeeNo.ToString().PadLeft(Common.Constants.LENGTH_EMPLOYEENO, maxEmployeeNo)
            ' 生年月日の範囲を設定
            txtBirthdayFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")
            ' With a slash as the date separator, Date.MinValue and Date.MaxValue format as
            ' 0001/01/01 and 9999/12/31, so the default date ranges exclude no one.
            ' SearchEmployeeData later strips the slashes, giving 00010101 and 99991231.
            txtBirthdayTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")
            ' 入社年月日の範囲を設定
            txtEntranceDateFrom.Text = Date.MinValue.ToString("yyyy/MM/dd")
            txtEntranceDateTo.Text = Date.MaxValue.ToString("yyyy/MM/dd")
            ' DataGridViewの列を設定
            InitializeDataGridViewStyle()

            ' 呼び出し方が社員選択ならボタンの設定を変更する
            If Me.m_isEmployeeSelect Then
                ' Picker mode blanks the F2, F9 and F10 captions and labels F11 as cancel and F12
                ' as select. The doubled vbCrLf puts the key name on the third line of each
                ' caption.
                btnF2.Text = String.Format("{0}{0}F2", vbCrLf)
                btnF9.Text = String.Format("{0}{0}F9", vbCrLf)
                btnF10.Text = String.Format("{0}{0}F10", vbCrLf)
                btnF11.Text = String.Format("ｷｬﾝｾﾙ{0}{0}F11", vbCrLf)
                btnF12.Text = String.Format("選択{0}{0}F12", vbCrLf)
                ' RemoveHandler detaches the handlers wired by Handles, so in picker mode these
                ' keys do nothing at all, not just show a blank caption.
                RemoveHandler btnF2.Click, AddressOf btnF2_Click
                RemoveHandler btnF9.Click, AddressOf btnF9_Click
                RemoveHandler btnF10.Click, AddressOf btnF10_Click
            Else
                ' Normal mode shows the register and report captions. For F9 and F10 the text is
                ' split across two lines, so only one vbCrLf comes before the key name.
                btnF2.Text = String.Format("社員登録{0}{0}F2", vbCrLf)
                btnF9.Text = String.Format("管理表{0}出力{0}F9", vbCrLf)
                btnF10.Text = String.Format("社員一覧{0}出力{0}F10", vbCrLf)
                btnF11.Text = String.Format("{0}{0}F11", vbCrLf)
                btnF12.Text = String.Format("{0}{0}F12", vbCrLf)
                ' F11 and F12 lose their handlers here, so in normal mode the close and select
                ' actions cannot be reached through those buttons. btnF12_Click also checks the
                ' mode flag itself.
                RemoveHandler btnF11.Click, AddressOf btnF11_Click
                RemoveHandler btnF12.Click, AddressOf btnF12_Click
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスバリデート時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub txtEmployeeNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtEmployeeNoFrom.Validated, txtEmployeeNoTo.Validated
        Dim txt As Smart.Common.ControlLibrary.TextBox

        Try
            txt = DirectCast(sender, Smart.Common.ControlLibrary.TextBox)
            ' Normalizes the number: the text is trimmed, full-width characters become half-width,
            ' letters are lower-cased and inner spaces are removed, so "ＡＢ １２" becomes "ab12".
            ' This runs on every Validated event, so a default upper bound in a box that has been
            ' visited is also shown lower-cased.
            txt.Text = StrConv(StrConv(txt.Text.Trim(), VbStrConv.Narrow), VbStrConv.Lowercase).Replace(" ", String.Empty)

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            txt = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 雇用区分検索ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnEmploymentClassSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEmploymentClassSearch.Click
        Dim rslt As DialogResult        ' 処理結果
        Dim sort As String              ' ソート順
        Dim frm As SearchForm = Nothing ' 検索画面

        Try
            ' Opens the lookup over mtEmploymentClass, listing EmploymentClassName, keyed by
            ' EmploymentClassID and sorted by that ID in ascending order.
            sort = String.Format("{0} ASC", "EmploymentClassID")
            frm = New SearchForm
            rslt = frm.ShowDialog("雇用区分", "mtEmploymentClass", New String() {"EmploymentClassName"}, New String() {"EmploymentClassID"}, sort)
            ' Only an OK result copies the chosen text; on cancel the box keeps its previous
            ' value. Focus returns to the box either way, and that raises Enter, which refreshes
            ' the status-bar description.
            If (rslt = Windows.Forms.DialogResult.OK) Then
                Me.txtEmploymentClassName.Text = frm.SelectedText
            End If
            Me.txtEmploymentClassName.Focus()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' The lookup form is disposed in Finally, so it is released whether ShowDialog
            ' succeeded or threw.
            If (frm IsNot Nothing) Then
                frm.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 配属検索ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnSectionSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSectionSearch.Click
        Dim rslt As DialogResult        '処理結果
        Dim sort As String              'ソート順
        Dim frm As SearchForm = Nothing

        Try
            ' The section lookup is ordered by all five name levels in turn, giving "SectionName1
            ' ASC, SectionName2 ASC, ... SectionName5 ASC". It lists those five columns, with
            ' SectionID as the key.
            sort = String.Format("{0} ASC, {1} ASC, {2} ASC, {3} ASC, {4} ASC", "SectionName1", _
                                                               "SectionName2", _
                                                               "SectionName3", _
                                                               "SectionName4", _
                                                               "SectionName5")
            frm = New SearchForm
            rslt = frm.ShowDialog("部署", "mtSection", New String() {"SectionName1", _
                                                               "SectionName2", _
                                                               "SectionName3", _
                                                               "SectionName4", _
                                                               "SectionName5"}, New String() {"SectionID"}, sort)
            If (rslt = Windows.Forms.DialogResult.OK) Then
                ' Only SelectedText is kept. The section criterion is later sent through
                ' FormatLIKEString as text, not as a SectionID.
                Me.txtSectionName.Text = frm.SelectedText
            End If
            Me.txtSectionName.Focus()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            If (frm IsNot Nothing) Then
                frm.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 役職検索ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnPostSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnPostSearch.Click
        Dim rslt As DialogResult        '処理結果
        Dim sort As String              'ソート順
        Dim frm As SearchForm = Nothing

        Try
            ' Post lookup over mtPost, showing PostName sorted by PostID. As with the other
            ' lookups, only the display text reaches the criterion box.
            sort = String.Format("{0} ASC", "PostID")
            frm = New SearchForm
            rslt = frm.ShowDialog("役職", "mtPost", New String() {"PostName"}, New String() {"PostID"}, sort)
            If (rslt = Windows.Forms.DialogResult.OK) Then
                Me.txtPostName.Text = frm.SelectedText
            End If
            Me.txtPostName.Focus()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            If (frm IsNot Nothing) Then
                frm.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 入力ログの表示制御
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter _
            , btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter _
            , btnF10.Enter, btnF11.Enter, btnF12.Enter, dgvEmployeeListInfo.Enter _
            , btnEmploymentClassSearch.Enter, btnSectionSearch.Enter, btnPostSearch.Enter

        ' Hides lstInputLog whenever focus lands on a function key, a lookup button or the grid.
        ' The text boxes are not in this list, so the log stays visible while criteria are typed.
        lstInputLog.Visible = False
    End Sub

    ''' <summary>
    ''' Escキー押下時に元の画面に戻る
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click

        Try
            ' Closing does not touch m_result, so a picker caller gets Cancel.
            Me.Close()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F1キー押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click

        Try

            ' The child screen takes login info in encrypted form, so the decrypted m_loginInfo is
            ' encrypted again before it is passed.
            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(Me.m_loginInfo)
            ' This form is hidden while the modal child runs. Finally makes it visible again even
            ' if the child fails to open.
            Me.Hide()
            Using dialog As New TellaNex.Common.Forms.RequestInput(loginInfo, Me.FormTitle)
                dialog.ShowDialog()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F2キーが押された時に登録画面に移動する
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Dim employeeID As Decimal

        ' CheckBeforeFormMove throws unless exactly one grid row is ticked. With zero or two ticks
        ' the message is shown, no screen opens, and the loop below is never reached.
        Try
            ' 前処理
            CheckBeforeFormMove()

            For Each row As DataGridViewRow In Me.dgvEmployeeListInfo.Rows
                ' These are positional cells: index 0 is the RowState check column and index 6 is
                ' the EmployeeID column, matching the order in InitializeDataGridViewStyle.
                If CBool(row.Cells(0).Value) Then
                    employeeID = CDec(row.Cells(6).Value)
                    Exit For
                End If
            Next row

            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(m_loginInfo)

            Me.Hide()
            ' The registration screen receives the ticked employee's ID. The list is not searched
            ' again after it closes, so changes appear only after the next F5.
            Using dialog As New EmployeeInput(loginInfo, FormTitle, employeeID)
                dialog.ShowDialog()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F5キーが押された時に検索実行
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click

        ' If any check throws, SearchEmployeeData is skipped and the grid keeps its previous
        ' results; the Catch below shows the message.
        Try
            ' 前処理
            CheckBeforeSearch()
            'データ検索
            SearchEmployeeData()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F9キー:「管理表作成」
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        Dim dts As DataSet = Nothing        ' データセット
        Dim targetIDs() As Decimal          ' 対象社員IDリスト

        Dim objEmployeeReport As TellaNex.Business.rtEmployeeReportB = Nothing  'ビジネスロジック

        Try
            ' The wait cursor covers ID collection and report data retrieval. It is reset to
            ' Default just before the modal viewer opens, and again in Finally for the error path.
            Me.Cursor = Cursors.WaitCursor

            ' 対象者リスト取得
            targetIDs = GetTargetEmployeeIDList()

            ' 帳票データ取得
            objEmployeeReport = New TellaNex.Business.rtEmployeeReportB(m_loginInfo.OperatorID)
            ' The report covers every ticked row with duplicates removed. No selection check is
            ' made here, so with nothing ticked an empty array is passed on.
            dts = objEmployeeReport.GetEmployeeManagementTableData(targetIDs)

            ' データセットの名称を設定
            dts.DataSetName = "dsEmployeeManagementTable"

            ' レポート設定
            Using rpt As New TellaNex.Personal.Employee.Reports.EmployeeManagementTable()
                ' Before being bound, the DataSet is renamed to dsEmployeeManagementTable. The
                ' report object and the viewer are both disposed by their Using blocks once the
                ' viewer closes.
                rpt.SetDataSource(dts)

                Using dialog As New TellaNex.Common.Forms.ReportViewer()
                    dialog.crvReportViewer.ReportSource = rpt
                    Me.Cursor = Cursors.Default
                    dialog.ShowDialog()
                End Using
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            Me.Cursor = Cursors.Default
            ' The fetched DataSet is disposed only after the viewer has closed. The business
            ' object is released only by clearing its reference.
            If (dts IsNot Nothing) Then
                dts.Dispose()
                dts = Nothing
            End If

            ' ロジッククラスの廃棄
            objEmployeeReport = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' F10キー:「社員一覧表作成」
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF10.Click
        Dim dtb As DataTable = Nothing      ' データテーブル
        Dim targetIDs() As Decimal          ' 対象社員IDリスト

        Dim objEmployeeReport As TellaNex.Business.rtEmployeeReportB = Nothing  'ビジネスロジック

        Try
            Me.Cursor = Cursors.WaitCursor

            ' 対象者リスト取得
            targetIDs = GetTargetEmployeeIDList()

            ' 帳票データ取得
            objEmployeeReport = New TellaNex.Business.rtEmployeeReportB(m_loginInfo.OperatorID)
            ' Same flow as F9, except that the business call returns a single DataTable and the
            ' list report binds it without renaming.
            dtb = objEmployeeReport.GetEmployeeListData(targetIDs)

            ' レポート設定
            Using rpt As New TellaNex.Personal.Employee.Reports.EmployeeList()
                rpt.SetDataSource(dtb)

                Using dialog As New TellaNex.Common.Forms.ReportViewer()
                    dialog.crvReportViewer.ReportSource = rpt
                    Me.Cursor = Cursors.Default
                    dialog.ShowDialog()
                End Using
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            If (dtb IsNot Nothing) Then
                dtb.Dispose()
                dtb = Nothing
            End If
            Me.Cursor = Cursors.Default
            ' ロジッククラスの廃棄
            objEmployeeReport = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' F11キーが押された時に画面を閉じる
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click

        ' F11 is wired only in picker mode. Closing here leaves m_result at Cancel.
        Try
            ' 画面終了
            Me.Close()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F12キー押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click

        Try
            ' Selection acts only in picker mode. The check throws unless exactly one row is
            ' ticked, which leaves the form open with the message.
            If Me.m_isEmployeeSelect Then
                '前処理
                CheckBeforeFormMove()

                For Each row As DataGridViewRow In dgvEmployeeListInfo.Rows
                    If CBool(row.Cells(0).Value) Then
                        ' DataBoundItem is the DataRowView over the bound table, so the stored
                        ' DataRow carries the physical columns read by the Selected* properties.
                        m_selectedRow = DirectCast(row.DataBoundItem, DataRowView).Row
                        m_result = DialogResult.OK
                        Exit For
                    End If
                Next row
                ' Close ends the modal loop, and the ShowDialog overload then returns the OK just
                ' set.
                Me.Close()
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' コントロールフォーカス取得時に画面下部にツールチップ内容を表示する
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter _
            , btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter _
            , btnF10.Enter, btnF11.Enter, btnF12.Enter _
            , txtEmployeeNoFrom.Enter, txtEmployeeNoTo.Enter _
            , txtBirthdayFrom.Enter, txtBirthdayTo.Enter, txtEntranceDateFrom.Enter _
            , txtEntranceDateTo.Enter, txtFamilyNameKana.Enter, txtFirstNameKana.Enter _
            , txtEmploymentClassName.Enter, txtAddress.Enter, txtSchoolName.Enter _
            , txtQualificationName.Enter, txtSectionName.Enter, txtPostName.Enter _
            , btnEmploymentClassSearch.Enter, btnSectionSearch.Enter, btnPostSearch.Enter _
            , dgvEmployeeListInfo.Enter

        ' Shows the focused control's tooltip text in the status strip. Keys with no action get a
        ' single full-width space from SetToolTip, so the status line goes blank when they take
        ' focus.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(DirectCast(sender, Control))
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' ツールチップ初期設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()

        Try
            ' ファンクションボタンのツールチップ設定
            If (Me.OwnerFormTitle = String.Empty) Then
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If
            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF3, "社員登録画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")
            Me.ttipDescription.SetToolTip(Me.btnF5, "社員データを検索します")
            Me.ttipDescription.SetToolTip(Me.btnF6, "　")
            Me.ttipDescription.SetToolTip(Me.btnF7, "　")
            Me.ttipDescription.SetToolTip(Me.btnF8, "　")
            ' These tooltips mirror the captions set in Load. In picker mode F2, F9 and F10 are
            ' blanked, and F11 and F12 name the owner screen.
            If Me.m_isEmployeeSelect Then
                Me.ttipDescription.SetToolTip(Me.btnF2, "　")
                Me.ttipDescription.SetToolTip(Me.btnF9, "　")
                Me.ttipDescription.SetToolTip(Me.btnF10, "　")
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("ｷｬﾝｾﾙして{0}画面に戻ります", Me.OwnerFormTitle))
                Me.ttipDescription.SetToolTip(Me.btnF12, String.Format("選択して{0}画面に戻ります", Me.OwnerFormTitle))
            Else
                Me.ttipDescription.SetToolTip(Me.btnF2, "社員登録画面に遷移します")
                Me.ttipDescription.SetToolTip(Me.btnF9, "管理表を発行します")
                Me.ttipDescription.SetToolTip(Me.btnF10, "社員一覧を発行します")
                Me.ttipDescription.SetToolTip(Me.btnF11, "　")
                Me.ttipDescription.SetToolTip(Me.btnF12, "　")
            End If

            ' 入力項目のツールチップ設定
            Me.ttipDescription.SetToolTip( _
                    Me.btnEmploymentClassSearch, "雇用区分を検索します")
            Me.ttipDescription.SetToolTip( _
                    Me.btnSectionSearch, "配属を検索します")
            Me.ttipDescription.SetToolTip( _
                    Me.btnPostSearch, "役職を検索します")
            ' The length hints quote LENGTH_EMPLOYEENO, which is the same limit CheckBeforeSearch
            ' enforces on both number boxes.
            Me.ttipDescription.SetToolTip( _
                    Me.txtEmployeeNoFrom, String.Format("{0}(開始)は{1}文字以下で入力してください", _
                                                         Me.lblEmployeeNoTitle.Text, _
                                                         Common.Constants.LENGTH_EMPLOYEENO))
            Me.ttipDescription.SetToolTip( _
                    Me.txtEmployeeNoTo, String.Format("{0}(終了)は{1}文字以下で入力してください", _
                                                       Me.lblEmployeeNoTitle.Text, _
                                                       Common.Constants.LENGTH_EMPLOYEENO))
            Me.ttipDescription.SetToolTip( _
                    Me.txtBirthdayFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", _
                                                       Me.lblBirthdayTitle.Text))
            Me.ttipDescription.SetToolTip( _
                    Me.txtBirthdayTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", _
                                                       Me.lblBirthdayTitle.Text))
            Me.ttipDescription.SetToolTip( _
                    Me.txtEntranceDateFrom, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", _
                                                       Me.lblEntranceDateTitle.Text))
            Me.ttipDescription.SetToolTip( _
                    Me.txtEntranceDateTo, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", _
                                                       Me.lblEntranceDateTitle.Text))
            ' The name and text hints show half the limit that CheckBeforeSearch passes to
            ' CheckLengthExceeds. Fix(40 / 2) gives 20, the address uses Fix(68 / 2) = 34, and the
            ' section uses Fix(200 / 2) = 100.
            Me.ttipDescription.SetToolTip( _
                    Me.txtFamilyNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                      Me.lblNameKanaTitle.Text, _
                                                      Me.lblFamilyNameTitle.Text, _
                                                      Fix(40 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtFirstNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                     Me.lblNameKanaTitle.Text, _
                                                     Me.lblFirstNameTitle.Text, _
                                                     Fix(40 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtEmploymentClassName, String.Format("{0}は{1}文字以下で入力してください", _
                                                                  Me.lblEmploymentClassNameTitle.Text, _
                                                                  Fix(40 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtAddress, String.Format("{0}は{1}文字以下で入力してください", _
                                                 Me.lblAddressTitle.Text, _
                                                 Fix(68 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtSchoolName, String.Format("{0}は{1}文字以下で入力してください", _
                                                 Me.lblSchoolNameTitle.Text, _
                                                 Fix(40 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtQualificationName, String.Format("{0}は{1}文字以下で入力してください", _
                                                Me.lblQualificationNameTitle.Text, _
                                                Fix(40 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtSectionName, String.Format("{0}は{1}文字以下で入力してください", _
                                                           Me.lblSectionNameTitle.Text, _
                                                           Fix(200 / 2)))
            Me.ttipDescription.SetToolTip( _
                    Me.txtPostName, String.Format("{0}は{1}文字以下で入力してください", _
                                                    Me.lblPostNameTitle.Text, _
                                                    Fix(40 / 2)))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 事前チェック処理(表示時)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeSearch()
        Dim check As TellaNex.Common.CheckLibrary = Nothing      ' 入力チェッククラス

        ' The checks run one after another, so a check that throws stops all later ones. Both
        ' Catch clauses only rethrow, so the message reaches btnF5_Click, and Finally still
        ' disposes the checker.
        Try
            '入力チェックオブジェクトの設定
            check = New TellaNex.Common.CheckLibrary(Me.ttipDescription)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtEmployeeNoFrom, Common.Constants.LENGTH_EMPLOYEENO)
            check.CheckLengthExceeds(Me.txtEmployeeNoTo, Common.Constants.LENGTH_EMPLOYEENO)

            ' 大小関係チェック
            check.CheckGreater(Me.txtEmployeeNoFrom, Me.txtEmployeeNoTo, Me.lblEmployeeNoTitle.Text)

            ' 必須入力チェック
            check.CheckNotInput(Me.txtBirthdayFrom)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtBirthdayFrom, 10)

            ' Each date box is checked in this order: required, then at most 10 characters (the
            ' length of yyyy/MM/dd), then date format. The From/To comparison runs only if none of
            ' these earlier calls threw.
            check.CheckNotDate(Me.txtBirthdayFrom, String.Format("{0}(開始)", Me.lblBirthdayTitle.Text))

            ' 必須入力チェック
            check.CheckNotInput(Me.txtBirthdayTo)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtBirthdayTo, 10)

            check.CheckNotDate(Me.txtBirthdayTo, String.Format("{0}(終了)", Me.lblBirthdayTitle.Text))

            ' 大小関係チェック
            check.CheckGreater(Me.txtBirthdayFrom, Me.txtBirthdayTo, Me.lblBirthdayTitle.Text)

            ' 必須入力チェック
            check.CheckNotInput(Me.txtEntranceDateFrom)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtEntranceDateFrom, 10)

            check.CheckNotDate(Me.txtEntranceDateFrom, String.Format("{0}(開始)", Me.lblEntranceDateTitle.Text))

            ' 必須入力チェック
            check.CheckNotInput(Me.txtEntranceDateTo)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtEntranceDateTo, 10)

            check.CheckNotDate(Me.txtEntranceDateTo, String.Format("{0}(終了)", Me.lblEntranceDateTitle.Text))

            ' 大小関係チェック
            check.CheckGreater(Me.txtEntranceDateFrom, Me.txtEntranceDateTo, Me.lblEntranceDateTitle.Text)

            ' 文字数チェック
            check.CheckLengthExceeds(Me.txtFamilyNameKana, 40)
            ' The maximum lengths here (40, 68 and 200) are the values that SetToolTip halves for
            ' its hint text.
            check.CheckLengthExceeds(Me.txtFirstNameKana, 40)
            check.CheckLengthExceeds(Me.txtEmploymentClassName, 40)
            check.CheckLengthExceeds(Me.txtAddress, 68)
            check.CheckLengthExceeds(Me.txtSchoolName, 40)
            check.CheckLengthExceeds(Me.txtQualificationName, 40)
            check.CheckLengthExceeds(Me.txtSectionName, 200)
            check.CheckLengthExceeds(Me.txtPostName, 40)

        Catch iex As InputItemCheckException
            '  処理中断
            Throw
        Catch ex As Exception
            '  処理中断
            Throw
        Finally
            If (check IsNot Nothing) Then
                check.Dispose()
            End If
            check = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 事前チェック処理(遷移時)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeFormMove()
        Dim check As TellaNex.Common.CheckLibrary = Nothing      ' 入力チェッククラス

        Try

            '入力チェックオブジェクトの設定
            check = New TellaNex.Common.CheckLibrary(Me.ttipDescription)

            '選択件数チェック
            If GetCheckedCount() <> 1 Then
                ' This one-row rule covers both F2 and F12. Zero ticked rows and two or more
                ' ticked rows both raise this exception, tied to the grid control.
                Throw New InputItemCheckException(Me.dgvEmployeeListInfo, "1件指定してください")
            End If

        Catch iex As InputItemCheckException
            '  処理中断
            Throw
        Catch ex As Exception
            '  処理中断
            Throw
        Finally
            If (check IsNot Nothing) Then
                check.Dispose()
            End If
            check = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchEmployeeData()
        Dim dtw As DataTable = Nothing                                      '物理テーブル
        Dim dtb As DataTable = Nothing                                      '日付フォーマット変換後テーブル
        Dim srowb As DataRow                                                '行オブジェクト

        Dim objEmployee As TellaNex.Business.dtEmployeeB = Nothing

        Try
            '検索出力テーブル定義取得
            dtb = DirectCast(Me.dgvEmployeeListInfo.DataSource, DataTable).Clone()
            ' Turning these off on the default view keeps the bound grid from adding or deleting
            ' rows through the view.
            dtb.DefaultView.AllowDelete = False
            dtb.DefaultView.AllowNew = False

            '検索処理
            objEmployee = New TellaNex.Business.dtEmployeeB

            'データテーブル取得
            dtw = objEmployee.SearchEmployeeInfo(Me.txtEmployeeNoFrom.Text, Me.txtEmployeeNoTo.Text, _
                                                Me.txtBirthdayFrom.Text.Replace("/", String.Empty), Me.txtBirthdayTo.Text.Replace("/", String.Empty), _
                                                Me.txtEntranceDateFrom.Text.Replace("/", String.Empty), Me.txtEntranceDateTo.Text.Replace("/", String.Empty), _
                                                TellaNex.Common.Classes.FormatLIKEString(Me.txtFamilyNameKana.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtFirstNameKana.Text), _
                                                TellaNex.Common.Classes.FormatLIKEString(Me.txtEmploymentClassName.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtAddress.Text), _
                                                TellaNex.Common.Classes.FormatLIKEString(Me.txtSchoolName.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtQualificationName.Text), _
                                                TellaNex.Common.Classes.FormatLIKEString(Me.txtSectionName.Text), TellaNex.Common.Classes.FormatLIKEString(Me.txtPostName.Text))

            '検索出力テーブルの列で定義
            For Each roww As DataRow In dtw.Rows
                ' Each result row is copied into the display schema. RowState starts unticked, and
                ' EmployeeID is stored as text, which SelectedEmployeeID and
                ' GetTargetEmployeeIDList convert back to Decimal.
                srowb = dtb.NewRow

                srowb(ViewPhyColumn.RowState.ToString()) = False
                srowb(ViewPhyColumn.EmployeeNo.ToString()) = roww("EmployeeNO").ToString()
                ' For example, FamilyName "A" and FirstName "B" become "A  B", joined by two
                ' spaces.
                srowb(ViewPhyColumn.EmployeeName.ToString()) = String.Format("{0}  {1}", roww("FamilyName"), roww("FirstName"))
                ' Birthday arrives as yyyyMMdd text and is shown as yyyy/MM/dd, so "19800401"
                ' becomes "1980/04/01".
                srowb(ViewPhyColumn.Birthday.ToString()) = Smart.Common.ClassLibrary.ConvertUtility.ConvertDate(roww("Birthday").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                ' The numeric sex code is cast to SexClass and shown by its member name. A code
                ' with no matching member would show as its number.
                srowb(ViewPhyColumn.Sex.ToString()) = CType(roww("Sex"), TellaNex.Define.EnumDefine.SexClass).ToString()
                srowb(ViewPhyColumn.Telephone.ToString()) = roww("Telephone").ToString()
                srowb(ViewPhyColumn.EmployeeID.ToString()) = roww("EmployeeID").ToString()

                dtb.Rows.Add(srowb)
            Next roww

            ' AcceptChanges marks the added rows Unchanged before the table is bound.
            dtb.AcceptChanges()

            '内容をコントロールに返す
            Me.dgvEmployeeListInfo.DataSource = dtb

            ' 列幅をセット
            InitializeColumnWidth()

            '検索できた場合、DataGridViewへタブフォーカスを置く
            If (0 < dtb.Rows.Count) Then
                ' The grid joins the tab order only when there are results, so Tab skips an empty
                ' grid.
                dgvEmployeeListInfo.TabStop = True
            Else
                dgvEmployeeListInfo.TabStop = False
            End If

            ' The format "###,##0" groups thousands and always keeps at least one digit, so 1234
            ' gives "1,234 件" and 0 gives "0 件".
            Me.lblSearchResult.Text = String.Format("{0} 件", dtb.Rows.Count.ToString("###,##0"))

        Catch ex As Exception
            ' 処理中断
            Throw
        Finally
            If (dtb IsNot Nothing) Then
                dtb.Dispose()
                dtb = Nothing
            End If
            If (dtw IsNot Nothing) Then
                dtw.Dispose()
                dtw = Nothing
            End If
            objEmployee = Nothing
            srowb = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 社員データテーブルを作成する
    ''' </summary>
    ''' <returns>社員データテーブル</returns>
    ''' <remarks></remarks>
    Private Function MakeEmployeeTable() As DataTable
        Try
            Using dtv As New DataTable
                ' Builds the display schema. RowState is Boolean for the check column, and the
                ' other six columns use DataColumn's default String type. These names must stay
                ' equal to the ViewPhyColumn names, because every row and cell lookup goes through
                ' ViewPhyColumn.ToString.
                dtv.Columns.Add(ViewPhyColumn.RowState.ToString(), GetType(Boolean))
                dtv.Columns.Add(ViewPhyColumn.EmployeeNo.ToString())
                dtv.Columns.Add(ViewPhyColumn.EmployeeName.ToString())
                dtv.Columns.Add(ViewPhyColumn.Birthday.ToString())
                dtv.Columns.Add(ViewPhyColumn.Sex.ToString())
                dtv.Columns.Add(ViewPhyColumn.Telephone.ToString())
                dtv.Columns.Add(ViewPhyColumn.EmployeeID.ToString())

                Return dtv
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' チェックボックスがチェックされた社員の数を取得する
    ''' </summary>
    ''' <returns>社員の数</returns>
    ''' <remarks></remarks>
    Private Function GetCheckedCount() As Integer
        ' Counts ticked rows by reading cell 0. SearchEmployeeData fills every row with False, so
        ' unticked rows add nothing.
        Dim count As Integer = 0

        Try
            For Each row As DataGridViewRow In Me.dgvEmployeeListInfo.Rows
                If CBool(row.Cells(0).Value) Then
                    count += 1
                End If
            Next row

            Return count

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データグリッドビューのスタイル初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataGridViewStyle()
        Dim dt As DataTable = Nothing

        Try
            ' データグリッドビューの列を作成する
            With dgvEmployeeListInfo.Columns
                ' Clearing first means the method can run again without duplicating columns. The
                ' seven columns are added in ViewPhyColumn order, each pairing its physical name
                ' with a ViewLogColumn header, with widths of 60, 150, 270, 90, 60, 110 and 100.
                If 0 < .Count Then
                    .Clear()
                End If
                .Add(TellaNex.Common.Classes.MakeDataGridViewCheckBoxColumn(ViewPhyColumn.RowState.ToString(), _
                                                                   ViewLogColumn.指定.ToString(), _
                                                                   60, _
                                                                   False, _
                                                                   True, _
                                                                   DataGridViewTriState.False, _
                                                                   True, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeNo.ToString(), _
                                                                   ViewLogColumn.社員番号.ToString(), _
                                                                   150, _
                                                                   True, True, _
                                                                   DataGridViewContentAlignment.MiddleLeft, _
                                                                   DataGridViewTriState.NotSet, _
                                                                   True, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeName.ToString(), _
                                                                   ViewLogColumn.氏名.ToString(), _
                                                                   270, _
                                                                   True, True, _
                                                                   DataGridViewContentAlignment.MiddleLeft, _
                                                                   DataGridViewTriState.NotSet, _
                                                                   True, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Birthday.ToString(), _
                                                                   ViewLogColumn.生年月日.ToString(), _
                                                                   90, _
                                                                   True, True, _
                                                                   DataGridViewContentAlignment.MiddleCenter, _
                                                                   DataGridViewTriState.False, _
                                                                   False, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Sex.ToString(), _
                                                                   ViewLogColumn.性別.ToString(), _
                                                                   60, _
                                                                   True, True, _
                                                                   DataGridViewContentAlignment.MiddleCenter, _
                                                                   DataGridViewTriState.False, _
                                                                   False, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.Telephone.ToString(), _
                                                                   ViewLogColumn.電話番号.ToString(), _
                                                                   110, _
                                                                   True, True, _
                                                                   DataGridViewContentAlignment.MiddleLeft, _
                                                                   DataGridViewTriState.False, _
                                                                   False, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
                .Add(TellaNex.Common.Classes.MakeDataGridViewTextBoxColumn(ViewPhyColumn.EmployeeID.ToString(), _
                                                                   ViewLogColumn.社員ID.ToString(), _
                                                                   100, _
                                                                   True, False, _
                                                                   DataGridViewContentAlignment.MiddleLeft, _
                                                                   DataGridViewTriState.True, _
                                                                   False, _
                                                                   DataGridViewColumnSortMode.Automatic, _
                                                                   32767, _
                                                                   ""))
            End With

            ' データグリッドビューの行を作成する
            dt = MakeEmployeeTable()
            ' An empty table is bound at load so that SearchEmployeeData can clone its schema from
            ' DataSource. Turning AllowNew off hides the new-row line.
            dt.DefaultView.AllowNew = False
            dgvEmployeeListInfo.DataSource = dt

            ' データグリッドビューにフォーカスを移さない
            Me.dgvEmployeeListInfo.TabStop = False

        Catch ex As Exception
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' データグリッドビュー列幅初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeColumnWidth()
        ' After each rebinding, the number column and the name column are set back to 150 and 270,
        ' the same widths given in InitializeDataGridViewStyle.
        Try

            ' 列幅を設定する
            Me.dgvEmployeeListInfo.Columns.Item(ViewPhyColumn.EmployeeNo.ToString).Width = 150
            Me.dgvEmployeeListInfo.Columns.Item(ViewPhyColumn.EmployeeName.ToString).Width = 270

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 選択されている社員IDのリストを取得する
    ''' </summary>
    ''' <returns>社員IDのリスト</returns>
    ''' <remarks></remarks>
    Private Function GetTargetEmployeeIDList() As Decimal()
        Dim dtl As New ArrayList
        Dim employeeID As Decimal

        Try
            ' 選択されている社員IDをリストに格納する
            For Each row As DataGridViewRow In Me.dgvEmployeeListInfo.Rows
                ' Reads cells by name rather than by position. ArrayList.Contains compares the
                ' boxed Decimals by value, so ticked IDs 5, 7, 5 give {5, 7}, in the order first
                ' seen.
                If CBool(row.Cells(ViewPhyColumn.RowState.ToString).Value) Then
                    employeeID = CDec(row.Cells(ViewPhyColumn.EmployeeID.ToString).Value.ToString)
                    If Not dtl.Contains(employeeID) Then
                        dtl.Add(employeeID)
                    End If
                End If
            Next row

            ' ToArray with GetType(Decimal) produces a typed array. When no rows are ticked, the
            ' result is an empty array, not Nothing.
            Return CType(dtl.ToArray(GetType(Decimal)), Decimal())

        Catch ex As Exception
            Throw
        Finally
            dtl = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 画面クリア処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearFormView()

        ' 社員番号
        Me.txtEmployeeNoFrom.Clear()
        Me.txtEmployeeNoTo.Clear()

        ' 生年月日
        Me.txtBirthdayFrom.Clear()
        Me.txtBirthdayTo.Clear()

        ' 入社年月日
        Me.txtEntranceDateFrom.Clear()
        Me.txtEntranceDateTo.Clear()

        ' フリガナ
        Me.txtFamilyNameKana.Clear()
        Me.txtFirstNameKana.Clear()

        ' 雇用区分
        Me.txtEmploymentClassName.Clear()

        ' 住所
        Me.txtAddress.Clear()

        ' 学校名
        Me.txtSchoolName.Clear()

        ' 資格名
        Me.txtQualificationName.Clear()

        ' 部署名
        Me.txtSectionName.Clear()

        ' 役職名
        Me.txtPostName.Clear()

        ' 検索結果
        Me.lblSearchResult.Text = String.Empty
        ' Unbinding the grid here leaves InitializeDataGridViewStyle to bind a fresh empty table.
        ' Load calls this before writing the defaults, so the defaults are not cleared.
        Me.dgvEmployeeListInfo.DataSource = Nothing

    End Sub
#End Region

End Class
