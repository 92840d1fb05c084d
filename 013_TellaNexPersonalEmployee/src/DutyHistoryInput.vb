' Shows and edits one employee's duty history at a time, staging every change in a DataTable bound
' to the grid until it is saved. Loading calls the business object dtEmployeeDutyHistoryB, then
' SetInfo fills the employee header, the company history list and the grid; rewriting the dates
' and calling AcceptChanges makes freshly read rows Unchanged. The entry button either adds a row
' or overwrites the double-clicked one, as m_editMode, m_editRow and lblDutyHistoryID decide
' together, and the delete buttons change row states. Saving copies each Added, Modified or
' Deleted row into a separate transfer table tagged with its state name, passes it to Excute, and
' reloads the employee when rows were written. F6 and F7 move between employees, F8 deletes every
' row and F9 empties the input boxes.
Imports System.Data.SqlClient
Imports TellaNex.Common
Imports TellaNex.Common.Classes
Imports TellaNex.Define
Imports Smart.Common.ClassLibrary
Public Class DutyHistoryInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm
#Region "   Constant Declaration    "

    ''' <summary>
    ''' Decides what the entry button does. Added makes a new grid row, and Modified writes into
    ''' m_editRow. Double-clicking a row sets Modified. A finished entry, every SetInfo call, and
    ''' deleting the row being edited set it back to Added.
    ''' </summary>
    Private m_editMode As DataRowState = DataRowState.Added    'データ編集状態
    ''' <summary>
    ''' Provisional IDs for rows added in the grid. SetInfo seeds it from GetMaxID and each new
    ''' entry adds one, so with a maximum of 50 two entries get 51 and 52. Saving assigns the final
    ''' IDs from a fresh GetMaxID and does not reuse these.
    ''' </summary>
    Private m_newDutyHistoryID As Decimal = 0D '経歴テーブルの新規追加のPK
    ''' <summary>
    ''' The grid row last double-clicked. The entry button reads it only while m_editMode is
    ''' Modified.
    ''' </summary>
    Private m_editRow As DataGridViewRow                    '編集対象行
    Private Const separator As Char = ControlChars.Back   'セパレータ

#End Region

#Region "   Event Constructor   "

    ''' <summary>
    ''' 経歴入力画面
    ''' </summary>
    ''' <param name="loginInfo">暗号化ログイン情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String)

        '初期化
        Call Me.InitializeComponent()

        ' 復号化ログイン情報
        m_loginInfo = DecryptLoginInfo(loginInfo)

    End Sub

    ''' <summary>
    ''' 経歴入力画面
    ''' </summary>
    ''' <param name="loginInfo">暗号化ログイン情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)

        '初期化
        Call Me.InitializeComponent()

        ' 復号化ログイン情報
        m_loginInfo = DecryptLoginInfo(loginInfo)

        ' SetToolTip reads OwnerFormTitle during Load to build the Esc and F11 tooltips, so it has
        ' to be set here, before the form loads.
        Me.OwnerFormTitle = ownerFormTitle 'OwnerForm名を取得

    End Sub

    ''' <summary>
    ''' 経歴入力画面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DutyHistoryInput_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The order matters. ClearFormView(True) unbinds the grid and blanks the header, and
        ' InitializeDataGridViewStyle defines the columns and binds an empty schema table. Only
        ' then does MoveLastEmployeeData fill the form. Any failure is shown as a message, and the
        ' form still opens.
        Try

            '初期化
            Call Me.ClearFormView(True)

            ' ToolTipの設定
            Call Me.SetToolTip()

            '明細グリッドのスタイルを設定
            Call Me.InitializeDataGridViewStyle()

            '最終社員データ=更新のために読み込むを読み込み取得
            Call Me.MoveLastEmployeeData()

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub
    
    ''' <summary>
    ''' 経歴グリッドダブルクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvDutyHistory_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgvDutyHistory.DoubleClick

        Dim editRow As DataRowView = Nothing

        Try

            ' 選択行が存在する場合
            If 0 < Me.dgvDutyHistory.SelectedRows.Count Then

                ' データ編集状態の設定
                Me.m_editRow = Me.dgvDutyHistory.SelectedRows(0)
                ' Copies the columns of the first selected row into the input boxes, and a DBNull
                ' cell comes out as an empty string. The row's ID goes to lblDutyHistoryID, which
                ' the entry and delete buttons read later. With no row selected, a double-click
                ' changes nothing.
                With Me.m_editRow

                    ' 選択行の内容を画面上に設定
                    Me.txtDutyName.Text = .Cells("DutyName").Value.ToString                               ' 業務内容
                    Me.txtDutyDetails.Text = .Cells("DutyDetails").Value.ToString                         ' 業務詳細
                    Me.txtStartDate.Text = .Cells("StartDate").Value.ToString                             ' 開始日
                    Me.txtEndDate.Text = .Cells("EndDate").Value.ToString                                 ' 終了日
                    Me.txtPeriod.Text = .Cells("Period").Value.ToString                                   ' 期間
                    Me.txtCompanyName.Text = .Cells("CompanyName").Value.ToString                         ' 会社名
                    Me.txtSectionName.Text = .Cells("SectionName").Value.ToString                         ' 部署名
                    Me.txtResults.Text = .Cells("Results").Value.ToString                                 ' 実績
                    Me.txtSelfAdvertisement.Text = .Cells("SelfAdvertisement").Value.ToString             ' 自己PR
                    ' lblDutyHistoryID holds the ID of the row being edited. The entry button
                    ' writes it back unchanged, and the delete button compares the selected row
                    ' against it.
                    Me.lblDutyHistoryID.Text = .Cells("DutyHistoryID").Value.ToString                            ' 経歴ID

                    ' データ編集状態の設定
                    Me.m_editMode = DataRowState.Modified

                End With

            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub

    ''' <summary>
    ''' 経歴グリッドに登録ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUpdateDutyHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDutyHistoryEntry.Click    ' 経歴の更新

        Dim newRow As DataRow = Nothing
        Dim dutyHistoryID As Decimal

        ' If CheckInputItem throws, the catch shows its message and nothing below runs, so the
        ' grid rows and the edit mode stay as they were.
        Try

            ' 入力チェック
            Call Me.CheckInputItem()

            ' 新規の場合
            If Me.m_editMode = DataRowState.Added Then

                ' 新規にレコードを作成('経歴ID
                Me.m_newDutyHistoryID = Me.m_newDutyHistoryID + 1 ' 経歴IDのMAX値をインクリメント
                ' In Added mode a detached row is made from the bound table and takes the next
                ' provisional ID. It joins the table only after every field has been filled below.
                newRow = CType(Me.dgvDutyHistory.DataSource, DataTable).NewRow
                dutyHistoryID = Me.m_newDutyHistoryID
            ElseIf Me.m_editMode = DataRowState.Modified Then

                ' 既存データを編集する場合、当該行を取得
                Dim dgvRowIndex As Integer = Me.dgvDutyHistory.Rows.IndexOf(Me.m_editRow)
                ' In Modified mode the values overwrite the DataRow behind m_editRow and keep its
                ' ID from lblDutyHistoryID. A row loaded from the database then becomes Modified,
                ' while a row added earlier and not yet saved stays Added.
                newRow = CType(Me.dgvDutyHistory.Rows(dgvRowIndex).DataBoundItem, DataRowView).Row
                dutyHistoryID = CType(Me.lblDutyHistoryID.Text, Decimal)  '経歴ID
            End If

            ' 行に設定を行う
            With newRow

                ' EmployeeID comes from the header label. When no employee is loaded the label is
                ' empty, this conversion throws, and the entry is rejected with that message.
                .Item("EmployeeID") = CType(Me.lblEmployeeID.Text, Decimal)    ' 社員ID
                .Item("DutyName") = Me.txtDutyName.Text                        ' 業務内容
                .Item("DutyDetails") = Me.txtDutyDetails.Text                  ' 業務詳細
                ' The dates are stored as typed, in the yyyy/MM/dd form the grid displays. The
                ' save step removes the slashes again.
                .Item("StartDate") = Me.txtStartDate.Text                      ' 開始日
                .Item("EndDate") = Me.txtEndDate.Text                          ' 終了日
                .Item("Period") = Me.txtPeriod.Text                            ' 期間
                .Item("CompanyName") = Me.txtCompanyName.Text                  ' 会社名
                .Item("SectionName") = Me.txtSectionName.Text                  ' 部署名
                .Item("Results") = Me.txtResults.Text                          ' 実績
                .Item("SelfAdvertisement") = Me.txtSelfAdvertisement.Text      ' 自己PR
                .Item("DutyHistoryID") = dutyHistoryID                         ' 経歴ID
                ' Saving does not read this column. UpdateEnployeeDutyHistoryData uses the
                ' DataRow's own RowState and writes its own value into the transfer table.
                .Item("RowState") = DataRowState.Added
            End With

            ' 新規の場合は、行追加を行う
            If Me.m_editMode = DataRowState.Added Then
                ' Only an Added-mode row is attached here, because a Modified row already belongs
                ' to the table.
                CType(Me.dgvDutyHistory.DataSource, DataTable).Rows.Add(newRow)
            End If
            ' Re-sorting by start date puts the new or changed row in order. With text such as
            ' 2019/04/01 and 2020/01/15, text order is the same as date order.
            Me.dgvDutyHistory.Sort(Me.dgvDutyHistory.Columns("StartDate"), System.ComponentModel.ListSortDirection.Ascending)
            ' Clearing with False keeps the header and the grid but empties the inputs and
            ' lblDutyHistoryID. The mode then returns to Added, so the next entry makes a new row.
            Call Me.ClearFormView(False)
            ' データ編集状態の設定
            Me.m_editMode = DataRowState.Added

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' Disposeの設定
            newRow = Nothing

        End Try

    End Sub
    ''' <summary>
    ''' 経歴グリッドに削除ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDeleteDutyHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDutyHistoryDelete.Click    ' 事業所履歴の削除

        Dim deleteTarget As DataRow = Nothing

        Try

            ' 選択行が存在する場合
            If 0 < Me.dgvDutyHistory.SelectedRows.Count Then

                ' Deleting a row that is still Added (never saved) removes it from the table
                ' outright. A loaded row is instead marked Deleted, drops out of the default view
                ' the grid shows, and is later sent to Excute as a delete.
                deleteTarget = CType(Me.dgvDutyHistory.SelectedRows(0).DataBoundItem(), DataRowView).Row

                ' 削除対象行の経歴IDと画面上の経歴IDが同じ場合
                If deleteTarget("DutyHistoryID").ToString = Me.lblDutyHistoryID.Text Then

                    ' データ編集状態の設定
                    Me.m_editMode = DataRowState.Added

                End If

                ' 選択行の削除
                CType(Me.dgvDutyHistory.SelectedRows(0).DataBoundItem(), DataRowView).Delete()

            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub
    ''' <summary>
    ''' ファンクションキーボタンエンター時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF10.Enter, btnDutyHistoryEntry.Enter, btnDutyHistoryDelete.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF11.Enter, btnF12.Enter
        ' Hides the input log list whenever focus reaches one of these buttons. The same Enter
        ' events also drive Control_Enter.
        Me.lstInputLog.Visible = False
    End Sub

    ''' <summary>
    ''' 【ESC】閉じる 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Click

        Try

            Me.Close()

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub


    ''' <summary>
    ''' 【F1】要望入力 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF1.Click

        Try

            ' 暗号化ログイン情報
            Dim loginInfo As String = EncryptLoginInfo(m_loginInfo)
            ' m_loginInfo is encrypted again, so the request form gets the same encrypted form
            ' this form's constructor accepts. This form hides while the request form runs
            ' modally, and the Finally block shows it again even if opening the request form
            ' throws.
            Me.Hide()

            ' 要望入力画面の表示
            Using frmRequestInput As New Common.Forms.RequestInput(loginInfo, MyBase.FormTitle)
                frmRequestInput.ShowDialog()
            End Using

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            Me.Visible = True

        End Try

    End Sub


    ''' <summary>
    ''' 【F6】前へ 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF6.Click

        Dim employeeID As Decimal
        Dim found As Boolean = False

        Try

            ' The current employee is read from the header label. If the label is empty or not
            ' numeric, the conversion throws and a message is shown instead of moving.
            employeeID = CType(Me.lblEmployeeID.Text, Decimal)

            ' 前の社員データを取得
            found = Me.MovePreviousEmployeeData(employeeID)

            ' レコードが存在しない場合
            If (found = False) AndAlso ("" <> String.Empty) Then
                Me.ShowExclamationMessage("", Me.FormTitle, 100)
            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub


    ''' <summary>
    ''' 【F7】次へ 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF7.Click

        Dim employeeID As Decimal
        Dim found As Boolean = False

        Try

            ' Works like F6 but for the next employee. When GetNextData returns no employee row,
            ' SetInfo leaves the header, list and grid as they were and found stays False.
            employeeID = CType(Me.lblEmployeeID.Text, Decimal)

            ' 次の社員データを取得
            found = Me.MoveNextEmployeeData(employeeID)

            ' レコードが存在しない場合
            If (found = False) AndAlso ("" <> String.Empty) Then
                Me.ShowExclamationMessage("", Me.FormTitle, 100)
            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub


    ''' <summary>
    ''' 【F8】一括削除 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF8.Click

        Dim result As DialogResult = DialogResult.OK
        Dim deleteRows As DataGridViewRowCollection = Nothing

        Try

            ' 一括削除の確認
            If "" <> String.Format("経歴の一覧を{0}", "削除しますか？") Then
                ' Only OK goes on, and Cancel leaves every row as it is. Rows are deleted only in
                ' the grid's table, and nothing reaches the database until F11 or F12 saves.
                result = Me.ShowQuestionMessage(String.Format("経歴の一覧を{0}", "削除しますか？"), Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' OKの場合
            If result = DialogResult.OK Then

                ' 削除行にセット
                deleteRows = Me.dgvDutyHistory.Rows
                ' Each deletion takes a row out of the grid, either by dropping an unsaved row or
                ' by filtering a Deleted row out of the view, and this shifts the rows after it.
                ' Looping from Count - 1 down to 0 keeps every remaining index valid. With three
                ' rows, a forward loop would already find index 2 out of range after two
                ' deletions.
                For i As Integer = deleteRows.Count - 1 To 0 Step -1 ' 下から削除する
                    CType(deleteRows(i).DataBoundItem, DataRowView).Delete()
                Next
                ' 全行の削除
                If "" <> String.Empty Then
                    Me.ShowInformationMessage("", Me.FormTitle, 100)
                End If

            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' Disposeの設定
            result = Nothing
            deleteRows = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' 【F9】クリア 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF9.Click

        ' F9 empties only the input boxes and lblDutyHistoryID and leaves m_editMode as it is.
        Try

            ' 入力項目のクリア
            Call Me.ClearFormView(False)

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try

    End Sub


    ''' <summary>
    ''' 【F11】登録終了 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF11.Click

        Dim result As DialogResult = DialogResult.OK

        ' F11 saves and then closes. If saving throws, the message is shown and Close is skipped,
        ' so the form stays open with its pending rows.
        Try

            ' 更新の確認
            If "" <> String.Empty Then
                result = Me.ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If


            ' OKの場合
            If result = DialogResult.OK Then

                ' 更新処理
                Call Me.UpdateEnployeeDutyHistoryData()

                ' 完了メッセージ「情報を登録しました」とする
                If "完了しました" <> String.Empty Then
                    Me.ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If

                ' 経歴画面クローズ
                Me.Close()
            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' Disposeの設定
            result = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' 【F12】登録 押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF12.Click

        Dim result As DialogResult = DialogResult.OK

        ' F12 saves and stays open. When Excute reports written rows, the employee is reloaded, so
        ' the grid then shows the stored state.
        Try

            ' 更新の確認
            If "" <> String.Empty Then
                result = Me.ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If


            ' OKの場合
            If result = DialogResult.OK Then

                ' 更新処理
                Call Me.UpdateEnployeeDutyHistoryData()

                ' 完了メッセージ「情報を登録しました」とする
                If "完了しました" <> String.Empty Then
                    Me.ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If

            End If

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally

            ' Disposeの設定
            result = Nothing

        End Try

    End Sub

#End Region

#Region "   Private Function    "
    ''' <summary>
    ''' 社員情報の設定
    ''' </summary>
    ''' <param name="dr">社員レコード情報</param>
    ''' <remarks></remarks>
    Private Sub SetEmployeeInfo(ByVal dr As DataRow)

        ' Fills the header from the employee row. The name is family name and first name, each
        ' trimmed, joined by a full-width space, and sex shows the SexClass member name for the
        ' stored value. The birthday goes from yyyyMMdd to yyyy/MM/dd before
        ' SetJStyleBirthdayAndAge runs, because that method reads it back from lblBirthday.
        Try

            '社員IDの設定
            Me.lblEmployeeID.Text = dr("EmployeeID").ToString()

            '社員番号の設定
            Me.lblEmployeeNO.Text = dr("EmployeeNO").ToString()

            '氏名の設定
            Me.lblName.Text = String.Format("{0}　{1}", dr("FamilyName").ToString.Trim, dr("FirstName").ToString.Trim)

            '性別の設定
            Me.lblSex.Text = CType(dr("Sex"), EnumDefine.SexClass).ToString()

            '生年月日の設定
            Me.lblBirthday.Text = ConvertUtility.ConvertDate(dr("Birthday").ToString(), "yyyyMMdd", "yyyy/MM/dd")

            ' 生年月日(和暦)、年齢の設定
            Call SetJStyleBirthdayAndAge()

        Catch ex As Exception

            ' スロー
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' 職歴情報の設定
    ''' </summary>
    ''' <param name="dt">職歴情報レコード情報</param>
    ''' <remarks></remarks>
    Private Sub SetCompanyHistoryInfo(ByVal dt As DataTable)

        Dim companyName As String = String.Empty
        Dim companyHistoryTiming As String = String.Empty

        Try

            ' 職歴情報の設定
            Me.lstCompanyHistory.Items.Clear()             ' 職歴情報の初期化
            ' The list is emptied and rebuilt for each employee, one line per company history row.
            For Each dr As DataRow In dt.Rows
                companyName = dr("CompanyName").ToString              ' 会社名
                ' Company names are padded to 40 with spaces so the timing column lines up in the
                ' list.
                companyName = StringUtility.PadRight(companyName, 40, " "c)
                companyHistoryTiming = dr("Timing").ToString          ' 時期
                ' Timing is stored as yyyyMM, so 202004 becomes 2020/04.
                companyHistoryTiming = ConvertUtility.ConvertDate(companyHistoryTiming, "yyyyMM", "yyyy/MM")
                ' Each line holds the padded name, a space, a backspace character, the timing, a
                ' space, another backspace character, and the CompanyHistoryClass member name for
                ' the stored value.
                Me.lstCompanyHistory.Items.Add(String.Format("{0} {1}{2} {1}{3}", companyName, ControlChars.Back, companyHistoryTiming, CType(dr("CompanyHistoryClass"), EnumDefine.CampanyHistoryClass)))
            Next

        Catch ex As Exception

            ' スロー
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' 経歴情報の設定
    ''' </summary>
    ''' <param name="dt">職歴情報レコード情報</param>
    ''' <remarks></remarks>
    Private Sub SetDutyHistoryInfo(ByVal dt As DataTable)

        Dim cloneDutyHistoryInfo As DataTable = Nothing

        Try

            cloneDutyHistoryInfo = CType(Me.dgvDutyHistory.DataSource, DataTable).Clone              ' 職歴情報の初期化
            cloneDutyHistoryInfo = dt

                ' 開始日・終了日の設定
                For Each dr As DataRow In cloneDutyHistoryInfo.Rows
                    ' Dates arrive as yyyyMMdd and are rewritten in the passed table as
                    ' yyyy/MM/dd, so 20200401 becomes 2020/04/01. Empty dates stay empty, and
                    ' saving reverses this by removing the slashes.
                    If dr("StartDate").ToString <> String.Empty Then
                        dr("StartDate") = ConvertUtility.ConvertDate(dr("StartDate").ToString, "yyyyMMdd", "yyyy/MM/dd")
                    End If
                    If dr("EndDate").ToString <> String.Empty Then
                        dr("EndDate") = ConvertUtility.ConvertDate(dr("EndDate").ToString, "yyyyMMdd", "yyyy/MM/dd")
                    End If

                Next


            ' 行追加禁止制約の設定
            cloneDutyHistoryInfo.DefaultView.AllowNew = False

            ' 行編集・削除禁止制約の設定
            cloneDutyHistoryInfo.DefaultView.AllowEdit = False

            ' 編集状態の初期化
            cloneDutyHistoryInfo.AcceptChanges()
            ' AcceptChanges runs after the date rewrite, so those edits do not count as changes.
            ' Every loaded row starts Unchanged, and saving skips it until the user edits or
            ' deletes it. The view's AllowNew and AllowEdit settings stop the grid itself from
            ' adding or editing rows.
            Me.dgvDutyHistory.DataSource = cloneDutyHistoryInfo

            ' 列幅初期化
            Call Me.InitializeColumnWidth()

            ' データが存在する場合、タブストップをオンとする
            If 0 < dt.Rows.Count Then
                ' The grid takes part in tab order only when it has rows to move through.
                Me.dgvDutyHistory.TabStop = True
            Else
                Me.dgvDutyHistory.TabStop = False
            End If

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            If cloneDutyHistoryInfo IsNot Nothing Then
                cloneDutyHistoryInfo.Dispose()
                cloneDutyHistoryInfo = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' 画面上に表示を行う
    ''' </summary>
    ''' <param name="ds">画面上に表示する情報</param>
    ''' <param name="found">True:見つかった False:見つかっていない</param>
    ''' <remarks></remarks>
    Private Sub SetInfo(ByRef ds As DataSet, Optional ByRef found As Boolean = True)

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing
        Dim dt As DataTable

        Try

            employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()
            ' Seeds the provisional IDs from the database maximum on every call, even when no
            ' employee is found.
            Me.m_newDutyHistoryID = employeeDutyHistoryBusiness.GetMaxID()

            ' データが存在する場合
            If 0 < ds.Tables("dtEmployee").Rows.Count Then

                ' Tables are matched by name, so their order in the DataSet does not matter and
                ' unknown tables are ignored.
                For Each dt In ds.Tables
                    Select Case dt.TableName

                        Case "dtEmployee"

                            ' 社員情報の設定
                            Call Me.SetEmployeeInfo(dt.Rows(0))

                        Case "dtEmployeeCompanyHistory"

                            ' 職歴情報の設定
                            Call Me.SetCompanyHistoryInfo(dt)

                        Case "dtEmployeeDutyHistory"

                            ' 経歴情報の設定
                            Call Me.SetDutyHistoryInfo(dt)

                    End Select
                Next

                ' found is only ever set to True here, and the Finally block below always resets
                ' the edit mode to Added. Callers pass False in and read it back, so False means
                ' the dtEmployee table had no rows.
                found = True

            End If

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' データ編集状態の初期化
            Me.m_editMode = DataRowState.Added

        End Try

    End Sub

    ''' <summary>
    ''' 最終社員データの表示<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveLastEmployeeData()

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing

        ' Empties the input boxes but not the header, then hands GetLastData's result to SetInfo.
        ' The header and grid are replaced only when an employee row comes back.
        Try


            ' 入力画面のクリア
            Call Me.ClearFormView(False)

            ' 社員基本情報のインスタンスを生成
            employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()

            ' 社員データを取得
            Call Me.SetInfo(employeeDutyHistoryBusiness.GetLastData())

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            employeeDutyHistoryBusiness = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' 新しい社員データの表示<br/>
    ''' 更新時用</summary>
    ''' <param name="isFormClear">True:フォームに初期値を設定する False:フォームに初期値を設定しない</param>
    ''' <remarks></remarks>
    Private Sub MoveNewEmployeeData(ByVal isFormClear As Boolean)

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing

        ' Hands GetEmptyData's result to SetInfo. With isFormClear False, the input boxes keep
        ' their contents.
        Try

            ' 入力画面のクリア
            If isFormClear = True Then
                Call Me.ClearFormView(False)
            End If

            ' 社員基本情報のインスタンスを生成
            employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()

            ' 社員データを取得
            Call Me.SetInfo(employeeDutyHistoryBusiness.GetEmptyData())

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            employeeDutyHistoryBusiness = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' 前の社員を取得する<br/>
    ''' </summary>
    ''' <param name="employeeID">社員ID</param>
    ''' <returns>True:前の社員が存在する、False:前の社員が存在しない</returns>
    ''' <remarks></remarks>
    Private Function MovePreviousEmployeeData(ByVal employeeID As Decimal) As Boolean

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing
        Dim result As Boolean = False

        ' An ID of 1 or less returns False without a query, so employee 1 has no previous record
        ' here. Otherwise result starts False and SetInfo sets it True only when GetPreviousData
        ' returns an employee row.
        Try

            ' 前の社員が存在するか ※今回の場合、前なので 1 より大きければ良い
            If 1 < employeeID Then

                ' 社員基本情報インスタンス生成
                employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()
                ' 社員データを取得
                Call Me.SetInfo(employeeDutyHistoryBusiness.GetPreviousData(employeeID), result)
            End If

            Return result

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            employeeDutyHistoryBusiness = Nothing

        End Try

    End Function


    ''' <summary>
    ''' 次の社員を取得する<br/>
    ''' </summary>
    ''' <param name="employeeID">社員ID</param>
    ''' <returns>True:次の社員が存在する、False:次の社員が存在しない</returns>
    ''' <remarks></remarks>
    Private Function MoveNextEmployeeData(ByVal employeeID As Decimal) As Boolean

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing
        Dim result As Boolean = False

        ' Works like MovePreviousEmployeeData but has no lower bound. GetNextData is always
        ' queried, and result shows whether it returned an employee row.
        Try

            ' 社員基本情報インスタンス生成
            employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()
            ' 社員データを取得
            Call Me.SetInfo(employeeDutyHistoryBusiness.GetNextData(employeeID), result)

            Return result

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            employeeDutyHistoryBusiness = Nothing

        End Try

    End Function


    ''' <summary>
    ''' 一覧に表示されている社員の経歴データを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateEnployeeDutyHistoryData()

        Dim employeeDutyHistoryBusiness As TellaNex.Business.dtEmployeeDutyHistoryB = Nothing
        Dim maxDutyHistoryID As Decimal = -1D
        Dim newRow As DataRow = Nothing
        Dim dutyHistoryTable As DataTable = Nothing
        Dim newDutyHistoryTable As DataTable = Nothing
        Dim result As Integer

        Try

            ' データテーブルの作成
            dutyHistoryTable = CType(Me.dgvDutyHistory.DataSource, DataTable)
            employeeDutyHistoryBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()
            ' The transfer table has the business schema plus a RowState text column that carries
            ' each row's state name (Added, Modified or Deleted) to Excute.
            newDutyHistoryTable = employeeDutyHistoryBusiness.GetTableSchema()
            newDutyHistoryTable.Columns.Add("RowState")
            ' Clearing the primary key stops its constraints from being enforced as rows are added
            ' to this transfer table.
            newDutyHistoryTable.PrimaryKey = Nothing

            ' 経歴データの更新
            For Each dr As DataRow In dutyHistoryTable.Rows
                ' Unchanged rows need no database work, and Detached rows are skipped too.
                If dr.RowState <> DataRowState.Unchanged AndAlso dr.RowState <> DataRowState.Detached Then
                    newRow = newDutyHistoryTable.NewRow()
                    If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                        If dr.RowState = DataRowState.Added Then
                            ' GetMaxID is fetched only once, on the first Added row, and each
                            ' Added row takes the next number. With a maximum of 50, three added
                            ' rows are saved as 51, 52 and 53, whatever provisional IDs they had
                            ' in the grid.
                            If maxDutyHistoryID = -1D Then
                                maxDutyHistoryID = employeeDutyHistoryBusiness.GetMaxID()
                            End If
                            maxDutyHistoryID = maxDutyHistoryID + 1
                            newRow("DutyHistoryID") = maxDutyHistoryID
                        Else
                            ' A Modified row keeps its current ID so that the existing record is
                            ' the one updated.
                            newRow("DutyHistoryID") = dr("DutyHistoryID", DataRowVersion.Current)
                        End If
                        newRow("EmployeeID") = dr("EmployeeID", DataRowVersion.Current)        ' 社員ID
                        newRow("DutyName") = dr("DutyName", DataRowVersion.Current)            ' 業務内容
                        newRow("DutyDetails") = dr("DutyDetails", DataRowVersion.Current)      ' 業務詳細
                        ' Removing the slashes returns the dates to the stored yyyyMMdd form, so
                        ' 2020/04/01 becomes 20200401.
                        newRow("StartDate") = dr("StartDate", DataRowVersion.Current).ToString.Replace("/", String.Empty) ' 開始日
                        newRow("EndDate") = dr("EndDate", DataRowVersion.Current).ToString.Replace("/", String.Empty) ' 終了日
                        newRow("Period") = dr("Period", DataRowVersion.Current)                ' 期間
                        newRow("CompanyName") = dr("CompanyName", DataRowVersion.Current)      ' 会社名
                        newRow("SectionName") = dr("SectionName", DataRowVersion.Current)      ' 部署名
                        newRow("Results") = dr("Results", DataRowVersion.Current)              ' 実績
                        newRow("SelfAdvertisement") = dr("SelfAdvertisement", DataRowVersion.Current) '自己PR
                        newRow("RowState") = dr.RowState.ToString
                    ElseIf dr.RowState = DataRowState.Deleted Then
                        ' A Deleted row exposes only its Original version, and reading Current
                        ' would throw. Only the two IDs are copied, and the other columns stay
                        ' empty.
                        newRow("EmployeeID") = dr("EmployeeID", DataRowVersion.Original)
                        newRow("DutyHistoryID") = dr("DutyHistoryID", DataRowVersion.Original)
                        newRow("RowState") = dr.RowState.ToString
                    End If
                    newDutyHistoryTable.Rows.Add(newRow)
                End If
            Next

            ' DBへ登録
            result = employeeDutyHistoryBusiness.Excute(newDutyHistoryTable)

            ' 登録後の経歴を読み直す（2回目の登録で同じ行を再送しない）
            If 0 < result Then
                ' Reloading through SetInfo rebinds the grid to rows made Unchanged by
                ' AcceptChanges and resets m_newDutyHistoryID and the edit mode. When Excute
                ' returns 0 or less, the grid keeps its pending changes.
                Call Me.SetInfo(employeeDutyHistoryBusiness.GetNowData(CType(Me.lblEmployeeID.Text, Decimal)))
            End If

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            If newDutyHistoryTable IsNot Nothing Then
                newDutyHistoryTable.Dispose()
                newDutyHistoryTable = Nothing
            End If
            If dutyHistoryTable IsNot Nothing Then
                dutyHistoryTable.Dispose()
                dutyHistoryTable = Nothing
            End If
            newRow = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' 生年月日と年齢の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetJStyleBirthdayAndAge()

        Dim birthDate As String = String.Empty
        Dim jBirthDate As String = String.Empty

        Try

            ' Reads the birthday back from lblBirthday, so SetEmployeeInfo has to fill that label
            ' first.
            birthDate = Me.lblBirthday.Text

            '和暦変換
            Try
                ' Converts yyyy/MM/dd to an era-based form through the gg specifier. A birthday
                ' that fails to convert is treated as no birthday instead of raising an error.
                jBirthDate = ConvertUtility.ConvertDate(birthDate, "yyyy/MM/dd", "gg yy 年 MM 月 dd 日")
            Catch exargm As Exception
                jBirthDate = String.Empty
            End Try

            '生年月日
            If jBirthDate <> String.Empty Then
                ' CDate parses the same yyyy/MM/dd text, and it runs only after the era conversion
                ' gave a non-empty result.
                Dim dtBirthDay As DateTime = CDate(birthDate)

                ' If the conversion returned the text unchanged, the era label stays blank. The
                ' age is still computed below, which overwrites the blank age set in this branch.
                If Not birthDate.Equals(jBirthDate) Then
                    Me.lblBirthdayJpn.Text = jBirthDate
                Else
                    Me.lblBirthdayJpn.Text = String.Empty
                    Me.lblAge.Text = String.Empty
                End If

                '年齢の設定
                Me.lblAge.Text = ConvertUtility.ConvertAge(dtBirthDay, Now()).ToString()

            Else
                ' With no usable birthday, all three birthday and age labels are blanked.
                Me.lblBirthday.Text = String.Empty
                Me.lblBirthdayJpn.Text = String.Empty
                Me.lblAge.Text = String.Empty
            End If
            ' This runs in both branches, so the unit is always appended. An age of 35 shows as
            ' "35 歳", and an empty age shows as " 歳".
            Me.lblAge.Text = String.Format("{0} 歳", Me.lblAge.Text)

        Catch ex As Exception

            ' スロー
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' フォーカス取得イベント
    ''' </summary>
    ''' <param name="sender">フォーカスを取得したコントロール</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, btnDutyHistoryDelete.Enter, btnDutyHistoryEntry.Enter, txtSectionName.Enter, txtCompanyName.Enter, txtPeriod.Enter, txtEndDate.Enter, txtSelfAdvertisement.Enter, txtStartDate.Enter, txtResults.Enter, txtDutyDetails.Enter, txtDutyName.Enter
        ' Copies the focused control's tooltip into the status strip, so the help text follows
        ' keyboard focus as well as the mouse.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(DirectCast(sender, Control))
    End Sub

    ''' <summary>
    ''' 画面上に設定を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()

        Try

            ' The Esc and F11 texts embed OwnerFormTitle, which only the two-argument constructor
            ' sets.
            Me.ttipDescription.SetToolTip(btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            Me.ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
            Me.ttipDescription.SetToolTip(btnF2, "　")
            Me.ttipDescription.SetToolTip(btnF3, "　")
            Me.ttipDescription.SetToolTip(btnF4, "　")
            Me.ttipDescription.SetToolTip(btnF5, "　")

            Me.ttipDescription.SetToolTip(btnF6, "前のレコードに移動します")
            Me.ttipDescription.SetToolTip(btnF7, "次のレコードに移動します")
            Me.ttipDescription.SetToolTip(btnF8, "経歴情報を一括削除します")
            Me.ttipDescription.SetToolTip(btnF9, "入力データをクリアします")
            Me.ttipDescription.SetToolTip(btnF10, "　")
            Me.ttipDescription.SetToolTip(btnF11, String.Format("経歴情報を登録し、{0}画面に戻ります", Me.OwnerFormTitle))
            Me.ttipDescription.SetToolTip(btnF12, "経歴情報を登録します")
            Me.ttipDescription.SetToolTip(Me.btnDutyHistoryEntry, "入力データを経歴情報として登録します")
            Me.ttipDescription.SetToolTip(Me.btnDutyHistoryDelete, "経歴情報を削除します")

            ' The limits shown are half the lengths CheckInputItem checks. 40 / 2 shows 20, 10 / 2
            ' shows 5, and Fix(255 / 2) cuts 127.5 down to 127. The date tips ask for yyyy/MM/dd,
            ' the form the grid and the save step work with.
            Me.ttipDescription.SetToolTip(txtDutyName, String.Format("必須項目です。{0}は{1}文字以下で入力してください", Me.lblDutyNameTitle.Text, 40 / 2))
            Me.ttipDescription.SetToolTip(txtDutyDetails, String.Format("{0}は{1}文字以下で入力してください", Me.lblDutyDetails.Text, Fix(255 / 2)))
            Me.ttipDescription.SetToolTip(txtStartDate, String.Format("必須項目です。{0}(開始)は""yyyy/MM/dd""形式で入力してください", Me.lblDutyPeriodTitle.Text))
            Me.ttipDescription.SetToolTip(txtEndDate, String.Format("必須項目です。{0}(終了)は""yyyy/MM/dd""形式で入力してください", Me.lblDutyPeriodTitle.Text))
            Me.ttipDescription.SetToolTip(txtPeriod, String.Format("{0}は{1}文字以下で入力してください", Me.lblPeriodTitle.Text, 10 / 2))
            Me.ttipDescription.SetToolTip(txtCompanyName, String.Format("{0}は{1}文字以下で入力してください", Me.lblCompanyNameTitle.Text, 40 / 2))
            Me.ttipDescription.SetToolTip(txtSectionName, String.Format("{0}は{1}文字以下で入力してください", Me.lblSectionNameTitle.Text, 40 / 2))
            Me.ttipDescription.SetToolTip(txtResults, String.Format("{0}は{1}文字以下で入力してください", Me.lblResultsTitle.Text, Fix(255 / 2)))
            Me.ttipDescription.SetToolTip(txtSelfAdvertisement, String.Format("{0}は{1}文字以下で入力してください", Me.lblSelfAdvertisementTitle.Text, Fix(255 / 2)))

        Catch ex As Exception

            ' スロー
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' 入力チェック<br/>
    ''' 経歴一覧表入力時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckInputItem()

        Dim check As TellaNex.Common.CheckLibrary = Nothing

        Try

            ' チェッククラスのインスタンス作成
            check = New TellaNex.Common.CheckLibrary(Me.ttipDescription)

            ' Required fields are checked for presence before length, so an empty box is reported
            ' as missing and not as too long.
            Call check.CheckNotInput(Me.txtDutyName)
            Call check.CheckLengthExceeds(Me.txtDutyName, 40)

            Call check.CheckLengthExceeds(Me.txtDutyDetails, 255)

            ' Each date goes through presence, a 10-character limit (exactly the length of
            ' yyyy/MM/dd) and a date check, and only then does CheckGreater compare start with
            ' end, using the period label as the field name.
            Call check.CheckNotInput(Me.txtStartDate)
            Call check.CheckLengthExceeds(Me.txtStartDate, 10)
            Call check.CheckNotDate(Me.txtStartDate, String.Format("{0}(開始)", Me.lblDutyPeriodTitle.Text))

            Call check.CheckNotInput(Me.txtEndDate)
            Call check.CheckLengthExceeds(Me.txtEndDate, 10)
            Call check.CheckNotDate(Me.txtEndDate, String.Format("{0}(終了)", Me.lblDutyPeriodTitle.Text))

            Call check.CheckGreater(Me.txtStartDate, Me.txtEndDate, Me.lblDutyPeriodTitle.Text)

            ' Optional fields get length limits only, and these are the same numbers the tooltips
            ' halve.
            Call check.CheckLengthExceeds(Me.txtPeriod, 10)

            Call check.CheckLengthExceeds(Me.txtCompanyName, 40)

            Call check.CheckLengthExceeds(Me.txtSectionName, 40)

            Call check.CheckLengthExceeds(Me.txtResults, 255)

            Call check.CheckLengthExceeds(Me.txtSelfAdvertisement, 255)

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            check = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' 明細グリッドのスタイルを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataGridViewStyle()

        Dim dt As DataTable = Nothing
        Dim dutyHistoryEmployeeBusiness As TellaNex.Business.dtEmployeeDutyHistoryB

        Try

            With Me.dgvDutyHistory.Columns

                ' 列がある場合クリア
                If 0 < .Count Then
                    ' The columns are cleared first, so calling this again does not add them
                    ' twice.
                    .Clear()
                End If

                ' 経歴情報
                .Add(MakeDataGridViewTextBoxColumn("DutyName", "業務内容", 230, True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))       ' 業務内容
                .Add(MakeDataGridViewTextBoxColumn("StartDate", "開始日", 85, True, True, DataGridViewContentAlignment.MiddleCenter, DataGridViewTriState.False, False, DataGridViewColumnSortMode.Automatic, 32767, ""))                                                    ' 開始日
                .Add(MakeDataGridViewTextBoxColumn("EndDate", "終了日", 85, True, True, DataGridViewContentAlignment.MiddleCenter, DataGridViewTriState.False, False, DataGridViewColumnSortMode.Automatic, 32767, ""))                                                      ' 終了日
                ' DutyName 230, Period 90, CompanyName 200 and SectionName 250 are the widths
                ' InitializeColumnWidth restores after each load.
                .Add(MakeDataGridViewTextBoxColumn("Period", "期間", 90, True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))                '期間
                .Add(MakeDataGridViewTextBoxColumn("CompanyName", "会社名", 200, True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))    ' 会社名
                .Add(MakeDataGridViewTextBoxColumn("SectionName", "部署名", 250, True, True, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.NotSet, False, DataGridViewColumnSortMode.Automatic, 32767, ""))    ' 部署名
                .Add(MakeDataGridViewTextBoxColumn("EmployeeID", "社員ＩＤ", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, ""))  ' 社員ID
                .Add(MakeDataGridViewTextBoxColumn("DutyHistoryID", "経歴ＩＤ", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, ""))  ' 経歴ID
                .Add(MakeDataGridViewTextBoxColumn("DutyDetails", "業務詳細", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden
                .Add(MakeDataGridViewTextBoxColumn("Results", "実績", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden
                .Add(MakeDataGridViewTextBoxColumn("SelfAdvertisement", "自己ＰＲ", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden
                .Add(MakeDataGridViewTextBoxColumn("EmployeeID", "社員ＩＤ", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden
                .Add(MakeDataGridViewTextBoxColumn("EmployeeID", "社員ＩＤ", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden
                .Add(MakeDataGridViewTextBoxColumn("RowState", "RowState", 100, True, False, DataGridViewContentAlignment.MiddleLeft, DataGridViewTriState.True, False, DataGridViewColumnSortMode.Automatic, 32767, "")) 'Hidden

            End With
            'データセットの取得
            dutyHistoryEmployeeBusiness = New TellaNex.Business.dtEmployeeDutyHistoryB()
            ' The grid is first bound to an empty schema table plus RowState, the same layout as
            ' the transfer table built at save time, so the grid has a table before any employee
            ' loads.
            dt = dutyHistoryEmployeeBusiness.GetTableSchema()
            dt.Columns.Add("RowState")

            ' 行追加禁止制約の設定
            dt.DefaultView.AllowNew = False

            ' 行編集・削除禁止制約の設定
            dt.DefaultView.AllowEdit = False

            ' With AllowNew and AllowEdit off on the view, the grid cannot add or edit rows
            ' itself. Changes reach the table only through the entry and delete buttons.
            Me.dgvDutyHistory.DataSource = dt

            ' フォーカスがを当たらない様にする
            Me.dgvDutyHistory.TabStop = False

        Catch ex As Exception

            ' スロー
            Throw

        Finally

            ' Disposeの設定
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            dutyHistoryEmployeeBusiness = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' テクストボックスの列幅を初期化<br/>
    ''' 入力状況により伸ばすため、初期化<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeColumnWidth()

        Dim dgv As DataGridView

        Try

            ' Only the four text columns get their widths back after each rebind in
            ' SetDutyHistoryInfo, and the date columns are not reset.
            dgv = Me.dgvDutyHistory

            ' 幅の初期化
            dgv.Columns("DutyName").Width = 230                                   ' 業務内容
            dgv.Columns("Period").Width = 90                                      ' 期間
            dgv.Columns("CompanyName").Width = 200                                ' 会社名
            dgv.Columns("SectionName").Width = 250                                ' 部署名


        Catch ex As Exception

            ' スロー
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' 入力項目のクリア<br/>
    ''' 初期処理時や一括削除時に、１行表示している入力項目をクリア<br/>
    ''' </summary>
    ''' <param name="isAllClear">True:表示すべて、False:表示の一部(グリッド上に表示されている項目以外)</param>
    ''' <remarks></remarks>
    Private Sub ClearFormView(ByVal isAllClear As Boolean)


        ' With True, the employee header, the company list and the grid binding are cleared as
        ' well, and the grid has no table until it is bound again.
        If isAllClear Then

            Me.lblEmployeeID.Text = String.Empty
            Me.lblEmployeeNO.Text = String.Empty
            Me.lblName.Text = String.Empty
            Me.lblSex.Text = String.Empty
            Me.lblBirthday.Text = String.Empty
            Me.lblBirthdayJpn.Text = String.Empty
            Me.lblAge.Text = String.Empty

            Me.lstCompanyHistory.Items.Clear()                               ' 職歴情報のクリア
            Me.dgvDutyHistory.DataSource = Nothing                           ' グリッドの初期化


        End If
            ' Both modes empty the input boxes and lblDutyHistoryID. With the ID cleared, the
            ' delete button no longer matches any grid row against the form.
            Me.txtDutyName.Clear()
            Me.txtDutyDetails.Clear()                               '業務詳細
            Me.txtStartDate.Clear()                               '開始日
            Me.txtEndDate.Clear()                               '終了日
            Me.txtPeriod.Clear()                               '期間
            Me.txtCompanyName.Clear()                               '会社名
            Me.txtSectionName.Clear()                               '部署名
            Me.txtResults.Clear()                               '実績
            Me.txtSelfAdvertisement.Clear()                               '自己PR
            Me.lblDutyHistoryID.Text = String.Empty                               '経歴ID

    End Sub

#End Region

End Class
