' Edits one employee's department-affiliation history and job-post history, then saves both lists
' through dtSectionHistoryB and dtPostHistoryB. On load, the header labels are filled from
' dtEmployeeB. Each history is read into a member DataTable that holds its dates as yyyy/MM/dd
' strings, and that table is echoed into a list box. Entry, edit and delete actions change only
' these member tables. Each Check…BeforeEntry call validates the inputs, rejects overlapping
' periods and keeps the latest period open-ended at the maximum date. Nothing is stored until F11
' or F12 sends every buffered row of both histories and reloads them.
Imports Smart.Common.ClassLibrary
Imports TellaNex.Common
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Classes
Imports TellaNex.Business
Imports TellaNex.Common.Exceptions
Imports TellaNex.Define.EnumDefine

''' <summary>
''' The section half and the post half mirror each other. Each has a search button, input boxes, an
''' entry button, a list box with a context menu, a member table, a check routine, a refresh routine
''' and an entry routine. A change to one half usually needs the same change in the other.
''' </summary>
Public Class SenctinPostHistoryEdit

    '==============================================================================
    '   メンバー定数宣言
    '==============================================================================
    Private Const LenSectionName As Integer = 100

    '==============================================================================
    '   メンバー定数宣言
    '==============================================================================
    Private Const separator As Char = ChrW(8) '入力記録リスト表示用記号定数

    '==============================================================================
    '   メンバー変数宣言
    '==============================================================================
    Private m_employeeID As Decimal
    ''' <summary>
    ''' Working buffer for the affiliation history, with the columns EmployeeID, SectionID,
    ''' StartDate, EndDate and SectionName1. The columns are untyped, so every value is kept as
    ''' text. CheckSectionHistoryBeforeEntry replaces this reference with an adjusted copy, so the
    ''' reference must not be cached across calls.
    ''' </summary>
    Private m_sectionHistory As DataTable
    ''' <summary>
    ''' Working buffer for the post history, with the columns EmployeeID, PostID, StartDate, EndDate
    ''' and PostName, all untyped. CheckPostHistoryBeforeEntry replaces this reference with an
    ''' adjusted copy after a successful entry.
    ''' </summary>
    Private m_postHistory As DataTable

    '==============================================================================
    '   Publicコンストラクタ
    '   機能：コンストラクタロジック
    '     1. 初期処理
    '==============================================================================
    Public Sub New(ByVal loginInfo As String, ByVal employeeID As Decimal)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = DecryptLoginInfo(loginInfo)
        ' The ID is only stored here and nothing is read yet. Load uses it for the header and both
        ' histories, and F11 or F12 use it again when registering and reloading.
        m_employeeID = employeeID
    End Sub
    ''' <summary>
    ''' Same as the two-argument constructor, but it also records the calling screen's title.
    ''' SetToolTip uses that title to word the ESC and F11 tips as returning to that screen instead
    ''' of the menu.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String, ByVal employeeID As Decimal, ByVal ownerFormTitle As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
        m_employeeID = employeeID
    End Sub

    '==============================================================================
    '   フォームロードイベント
    '   機能：フォームロード処理を定義する
    '     1. フォームの活性化
    '     2. 初期処理
    '==============================================================================
    Private Sub SenctinPostHistoryEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order of steps matters. The two member tables must exist before ViewSectionHistory
        ' and ViewPostHistory fill them. ViewEmployeeData sets lblEmployeeID, and that text later
        ' becomes the EmployeeID of every row the entry buttons add.
        Try
            '1. フォームの活性化

            '2. 初期処理
            '2-1. ツールチップ設定
            SetToolTip()
            '2-2. オブジェクト初期化
            ClearFormView()
            m_sectionHistory = MakeSectionHistoryTable()
            m_postHistory = MakePostHistoryTable()
            'データ表示
            ViewEmployeeData(m_employeeID)
            'データ表示
            ViewSectionHistory(m_employeeID)
            'データ表示
            ViewPostHistory(m_employeeID)
        Catch ex As Exception
            ' A failure anywhere in loading is only shown as a message. The form still opens,
            ' possibly with empty labels or lists, or without the member tables if their creation
            ' was reached.
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   部署検索ボタンクリックイベント
    '   機能：部署検索ボタンクリック処理を定義する
    '     1. 部署検索アクション
    '       1-1. 検索キーセット
    '       1-2. searchFormオブジェクト生成
    '       1-3. ダイアログ表示
    '       1-4. (OK時)結果を配置
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnSectionSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSectionSearch.Click

        ' Opens the shared SearchForm on the mtSection table, showing the five name levels and
        ' returning SectionID as the value. Cancelling leaves both the name box and its Tag as
        ' they were.
        Try
            '1. 部署検索アクション
            Dim result As DialogResult
            ' The sort order passed to the dialog: ascending by each of the five name levels in
            ' turn.
            Dim keys As String

            '1-1. 検索キーセット
            keys = String.Format("{0} ASC, {1} ASC, {2} ASC, {3} ASC, {4} ASC", "SectionName1", "SectionName2", "SectionName3", "SectionName4", "SectionName5")

            '1-2. searchFormオブジェクト生成
            Using frm As New SearchForm

                '1-3. ダイアログ表示
                result = frm.ShowDialog("部署", "mtSection", _
                            New String() {"SectionName1", "SectionName2", "SectionName3", "SectionName4", "SectionName5"}, _
                            New String() {"SectionID"}, keys)

                '1-4. (OK時)結果を配置
                If result = Windows.Forms.DialogResult.OK Then
                    'オブジェクト初期化（所属部署ディスプレイ）
                    Me.txtSectionName.Text = frm.SelectedText
                    ' The Tag carries the chosen SectionID, and CheckSectionHistoryBeforeEntry
                    ' stores it as the new row's SectionID. The text box only supplies the
                    ' displayed name. Focus moves to the start date whether or not the user
                    ' pressed OK.
                    Me.txtSectionName.Tag = frm.SelectedValue
                End If
                ' 開始日にフォーカス
                txtSectionStartDate.Focus()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try

    End Sub

    '==============================================================================
    '   登録ボタンクリックイベント
    '   機能：登録ボタンクリック処理を定義する
    '     1. 所属履歴チェック
    '     2. 所属履歴グリッド表示
    '     3. オブジェクトクリア
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnSectionEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSectionEntry.Click
        ' Validation, the overlap handling and the insert into m_sectionHistory all happen inside
        ' CheckSectionHistoryBeforeEntry. If it throws, it has already rolled the table back, the
        ' clearing steps below are skipped, and the inputs stay as typed so the user can correct
        ' them.
        Try
            '1. 所属履歴チェック
            CheckSectionHistoryBeforeEntry()
            '2. 所属履歴グリッド表示
            RefreshSectionHistory(m_sectionHistory.Copy().DefaultView)
            '3. オブジェクトクリア
            Me.txtSectionName.Clear()
            Me.txtSectionStartDate.Clear()
            ' The end date is reset to DateTime.MaxValue formatted yyyy/MM/dd (9999/12/31). This
            ' is the open-ended default that ClearFormView also sets.
            Me.txtSectionEndDate.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   履歴操作：所属削除ボタンクリックイベント
    '   機能：所属削除ボタンクリック処理を定義する
    '     1. 所属履歴から対象を削除
    '     2. 所属履歴グリッド表示
    '     3. 所属履歴の変更を反映
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnSectionDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSectionDelete.Click
        ' Nothing happens without a selection. The list item's text is the only link back to its
        ' row, so the row is found again by the dates shown in that text.
        Try
            '1. 所属履歴から対象を削除
            If (-1 < Me.lstSectionHistory.SelectedIndex) Then
                Dim selectedStr As String
                selectedStr = Me.lstSectionHistory.Items(Me.lstSectionHistory.SelectedIndex).ToString()
                ' RefreshSectionHistory builds each item as: padded name, space, separator, start
                ' date, space, separator, end date. Splitting on the separator therefore yields
                ' three parts: name, start date and end date. Trailing spaces are removed by the
                ' Trim calls.
                Dim str As String() = selectedStr.Split(New Char() {separator})
                For Each row As DataRow In m_sectionHistory.Rows
                    ' Rows are matched on the StartDate and EndDate strings only, and only the
                    ' first match is deleted before the loop is left.
                    If row("StartDate").ToString() = str(1).Trim() AndAlso row("EndDate").ToString() = str(2).Trim() Then
                        ' Delete only marks the row as Deleted and leaves it in Rows. The refresh
                        ' below works on a copy, whose default view leaves out Deleted rows.
                        ' AcceptChanges afterwards removes the row for good, so the entry routine
                        ' and later loops never meet a Deleted row.
                        row.Delete()
                        Exit For
                    End If
                Next

                '2. 所属履歴グリッド表示
                RefreshSectionHistory(m_sectionHistory.Copy().DefaultView)
                '3. 所属履歴の変更を反映
                m_sectionHistory.AcceptChanges()
            End If
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   所属履歴ダブルクリック操作：所属履歴を編集
    '   機能：所属履歴の編集メニューclick
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub lstSectionHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSectionHistory.DoubleClick
        ' A double-click is routed through the context-menu Edit item, so both paths share
        ' tsmiSectionHistoryEdit_Click.
        If (-1 < Me.lstSectionHistory.SelectedIndex) Then
            Me.tsmiSectionHistoryEdit.PerformClick()
        End If
    End Sub

    '==============================================================================
    '   履歴グリッドのオープニング
    '   機能：履歴グリッドのコンテクストメニューをオープン
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub cmsSectionHistory_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSectionHistory.Opening
        ' Edit and Delete are enabled only while a list item is selected. The delete-all item is
        ' not touched and stays as the designer left it.
        tsmiSectionHistoryEdit.Enabled = (-1 < Me.lstSectionHistory.SelectedIndex)
        tsmiSectionHistoryDelete.Enabled = (-1 < Me.lstSectionHistory.SelectedIndex)
    End Sub

    '==============================================================================
    '   所属履歴編集メニュークリック操作：所属履歴を編集
    '   機能：選択した所属履歴を入力欄に表示
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiSectionHistoryEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSectionHistoryEdit.Click
        ' Copies the selected item's name and dates back into the input boxes. m_sectionHistory is
        ' not changed here; only a later entry or delete action changes it.
        Try
            Dim selectedStr As String
            ' Called without a selection, SelectedIndex is -1 and reading Items throws. The Catch
            ' below shows that error as a message.
            selectedStr = Me.lstSectionHistory.Items(Me.lstSectionHistory.SelectedIndex).ToString()
            Dim str As String() = selectedStr.Split(New Char() {separator})
            Me.txtSectionName.Text = str(0).Trim()
            Me.txtSectionStartDate.Text = str(1).Trim()
            ' An open-ended row loads 9999/12/31 into the end box. If no buffered row has both
            ' dates, Select returns an empty array and indexing (0) throws, and the Catch below
            ' reports it.
            Me.txtSectionEndDate.Text = str(2).Trim()
            ' 登録は Tag を部署IDにするので、削除と同じく開始日・終了日で選んだ行のIDを持たせる
            Me.txtSectionName.Tag = m_sectionHistory.Select(String.Format("StartDate = '{0}' AND EndDate = '{1}'", str(1).Trim(), str(2).Trim()))(0)("SectionID")
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   所属履歴削除メニュークリック操作：所属履歴を削除
    '   機能：所属履歴の削除ボタンclick
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiSectionHistoryDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSectionHistoryDelete.Click
        ' Delegates to the delete button, so the menu and the button share one code path,
        ' including its check for a selection.
        btnSectionDelete.PerformClick()
    End Sub

    '==============================================================================
    '   所属履歴全て削除
    '   機能：所属履歴を全て削除
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiSectionHistoryAllDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSectionHistoryAllDelete.Click
        ' DataTable.Clear removes the rows outright instead of marking them Deleted. The next F11
        ' or F12 therefore sends an import table with no section rows for this employee.
        Me.lstSectionHistory.Items.Clear()
        m_sectionHistory.Clear()
    End Sub

    '==============================================================================
    '   役職検索ボタンクリックイベント
    '   機能：役職検索ボタンクリック処理を定義する
    '     1. 役職検索アクション
    '       1-1. 検索キーセット
    '       1-2. searchFormオブジェクト生成
    '       1-3. ダイアログ表示
    '       1-4. (OK時)結果を配置
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnPostSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostSearch.Click
        ' Same flow as the section search, on the mtPost table, showing PostName and returning
        ' PostID.
        Try
            '1. 役職検索アクション
            Dim result As DialogResult
            ' Post candidates are sorted by PostID, not by name.
            Dim keys As String

            '1-1. 検索キーセット
            keys = String.Format("{0} ASC", "PostID")

            '1-2. searchFormオブジェクト生成
            Using frm As New SearchForm
                '1-3. ダイアログ表示
                result = frm.ShowDialog("役職", "mtPost", New String() {"PostName"}, New String() {"PostID"}, keys)

                '1-4. (OK時)結果を配置
                If result = Windows.Forms.DialogResult.OK Then
                    Me.txtPostName.Text = frm.SelectedText
                    ' The Tag holds the PostID that CheckPostHistoryBeforeEntry copies into the
                    ' new row's PostID column.
                    Me.txtPostName.Tag = frm.SelectedValue
                End If
                ' 開始日にフォーカス
                txtPostStartDate.Focus()
            End Using
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   登録ボタンクリックイベント
    '   機能：登録ボタンクリック処理を定義する
    '     1. 役職履歴チェック
    '     2. 役職履歴グリッド表示
    '     3. オブジェクトクリア
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnPostEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPostEntry.Click
        ' Mirrors btnSectionEntry_Click. If the check throws, m_postHistory has already been
        ' rolled back and the inputs keep what the user typed.
        Try
            '1. 役職履歴チェック
            CheckPostHistoryBeforeEntry()
            '2. 役職履歴グリッド表示
            RefreshPostHistory(m_postHistory.Copy().DefaultView)
            '3. オブジェクトクリア
            Me.txtPostName.Clear()
            Me.txtPostStartDate.Clear()
            ' Resets to the open-ended 9999/12/31 default, as ClearFormView does for the post end
            ' date.
            Me.txtPostEndDate.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   履歴操作：役職削除ボタンクリックイベント
    '   機能：役職削除ボタンクリック処理を定義する
    '     1. 役職履歴から対象を削除
    '     2. 役職履歴グリッド表示
    '     3. 役職履歴の変更を反映
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnPostDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPostDelete.Click
        ' Mirrors btnSectionDelete_Click for lstPostHistory and m_postHistory. The same three-part
        ' split on the separator finds the row by its start and end dates.
        Try
            '1. 役職履歴から対象を削除
            If (-1 < Me.lstPostHistory.SelectedIndex) Then
                Dim selectedStr As String
                selectedStr = Me.lstPostHistory.Items(Me.lstPostHistory.SelectedIndex).ToString()
                Dim str As String() = selectedStr.Split(New Char() {separator})
                For Each row As DataRow In m_postHistory.Rows
                    If row("StartDate").ToString() = str(1).Trim() AndAlso row("EndDate").ToString() = str(2).Trim() Then
                        ' The row is marked Deleted here, hidden by the copied view in the refresh
                        ' below, and then physically removed by AcceptChanges.
                        row.Delete()
                        Exit For
                    End If
                Next

                '2. 役職履歴グリッド表示
                RefreshPostHistory(m_postHistory.Copy().DefaultView)
                '3. 役職履歴の変更を反映
                m_postHistory.AcceptChanges()
            End If
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   役職履歴ダブルクリック操作：役職履歴を編集
    '   機能：役職履歴の編集メニューclick
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub lstPostHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPostHistory.DoubleClick
        If (-1 < Me.lstPostHistory.SelectedIndex) Then
            ' A double-click reuses the Edit menu handler, so both paths load the inputs the same
            ' way.
            Me.tsmiPostHistoryEdit.PerformClick()
        End If
    End Sub

    '==============================================================================
    '   役職履歴グリッドのオープニング
    '   機能：役職履歴グリッドのコンテクストメニューをオープン
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub cmsPostHistory_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsPostHistory.Opening
        ' Edit and Delete are enabled only while a post item is selected.
        tsmiPostHistoryEdit.Enabled = (-1 < Me.lstPostHistory.SelectedIndex)
        tsmiPostHistoryDelete.Enabled = (-1 < Me.lstPostHistory.SelectedIndex)
    End Sub

    '==============================================================================
    '   役職履歴編集メニュークリック操作：役職履歴を編集
    '   機能：選択した役職履歴を入力欄に表示
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiPostHistoryEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPostHistoryEdit.Click
        ' Loads the selected post item into the inputs and leaves m_postHistory as it is.
        Try
            Dim selectedStr As String
            selectedStr = Me.lstPostHistory.Items(Me.lstPostHistory.SelectedIndex).ToString()
            Dim str As String() = selectedStr.Split(New Char() {separator})
            Me.txtPostName.Text = str(0).Trim()
            Me.txtPostStartDate.Text = str(1).Trim()
            ' If no row has both dates, indexing the empty result of Select throws, and the Catch
            ' below shows the message.
            Me.txtPostEndDate.Text = str(2).Trim()
            ' 登録は Tag を役職IDにするので、削除と同じく開始日・終了日で選んだ行のIDを持たせる
            Me.txtPostName.Tag = m_postHistory.Select(String.Format("StartDate = '{0}' AND EndDate = '{1}'", str(1).Trim(), str(2).Trim()))(0)("PostID")
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try
    End Sub

    '==============================================================================
    '   役職削除メニュークリック操作：役職履歴を削除
    '   機能：役職の削除ボタンclick
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiPostHistoryDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPostHistoryDelete.Click
        ' Shares the delete button's code path, including its check for a selection.
        btnPostDelete.PerformClick()
    End Sub

    '==============================================================================
    '   役職履歴全て削除
    '   機能：役職履歴を全て削除
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub tsmiPostHistoryAllDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPostHistoryAllDelete.Click
        ' Removes every buffered post row outright, so the next registration sends no post rows.
        Me.lstPostHistory.Items.Clear()
        m_postHistory.Clear()
    End Sub

    '==============================================================================
    '   ESC ボタンクリックイベントハンドラ
    '   機能：メニュー画面へ戻る
    '        1. メニュー画面への遷移
    '  戻り値：なし
    '  事前設定：なし
    '  備考：なし
    '==============================================================================
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click

        ' Closing discards any buffered changes that were not registered, since only F11 and F12
        ' write the member tables to the business layer.
        Try
            '1. メニュー画面への遷移
            Me.Close()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        End Try

    End Sub

    '==============================================================================
    '  F1ボタンアクション(要望入力画面へ遷移)
    '   機能 : 要望入力画面へ遷移する
    '        1. 要望入力画面を表示する
    '        2. 表示制御
    '   戻り値：なし
    '   事前設定：なし
    '   備考：なし
    '==============================================================================
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Try
            ' m_loginInfo is kept decrypted. It is encrypted again here to pass it on in the same
            ' form this form's constructors receive.
            Dim loginInfo As String = EncryptLoginInfo(m_loginInfo)

            '1. 要望入力画面を表示する
            Me.Hide()
            ' The form is hidden while the modal request screen is open. The Finally makes it
            ' visible again even if the dialog throws.
            Using frmRequestInput As New Common.Forms.RequestInput(loginInfo, Me.FormTitle)
                frmRequestInput.ShowDialog()
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        Finally
            '2. 表示制御
            Me.Visible = True
        End Try

    End Sub

    '==============================================================================
    '   F11ボタンアクション
    '   機能 : データを登録し、前の画面に戻る
    '        1. 実行確認メッセージを表示する。[ＯＫ]を選択した場合
    '        2. データを登録し、前の処理を戻る
    '        3. 終了メッセージを表示する。[ＯＫ]を選択した場合
    '        4. 前の処理に戻る
    '   戻り値：なし
    '   事前設定：なし
    '   備考：なし
    '==============================================================================
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click

        ' Starts as OK so that, when MSG_0015I is empty, no confirmation is asked and registration
        ' goes ahead.
        Dim result As DialogResult = Windows.Forms.DialogResult.OK
        Try
            '1. 実行確認メッセージを表示する。[ＯＫ]を選択した場合
            If MSG_0015I <> String.Empty Then
                result = ShowQuestionMessage(MSG_0015I, Me.FormTitle, MessageBoxButtons.OKCancel, LenSectionName)
            End If

            ' Section history is registered before post history, as two separate calls. If the
            ' post call throws, the section call has already been made; the Catch only reports the
            ' error and the form stays open.
            If result = Windows.Forms.DialogResult.OK Then
                '2. データを登録し、前の処理を戻る
                'データを登録
                EntrySectionHistory(m_employeeID)
                EntryPostHistory(m_employeeID)
                'データ表示
                ViewSectionHistory(m_employeeID)
                'データ表示
                ViewPostHistory(m_employeeID)
                '3. 終了メッセージを表示する。[ＯＫ]を選択した場合
                If "完了しました" <> String.Empty Then
                    ' After both histories are reloaded from the business layer, the completion
                    ' message is shown and the form closes. F12 does the same without closing.
                    ShowInformationMessage("完了しました", Me.FormTitle, LenSectionName)
                End If
                '4. 前の処理に戻る
                Me.Close()

            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        Finally
            result = Windows.Forms.DialogResult.None
        End Try

    End Sub

    '==============================================================================
    '  F12ボタンアクション
    '   機能 : データを登録する
    '        1. 実行確認メッセージを表示する。[ＯＫ]を選択した場合
    '        2. データを登録
    '        3. 終了メッセージを表示する。[ＯＫ]を選択した場合
    '   戻り値：なし
    '   事前設定：なし
    '   備考：なし
    '==============================================================================
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click

        ' Same registration as btnF11_Click, but confirmed with MSG_0003I, and the form stays
        ' open. The reloaded tables become the new editing buffer.
        Dim result As DialogResult = Windows.Forms.DialogResult.OK
        Try
            '1. 実行確認メッセージを表示する。[ＯＫ]を選択した場合
            If MSG_0003I <> String.Empty Then
                result = ShowQuestionMessage(MSG_0003I, Me.FormTitle, MessageBoxButtons.OKCancel, LenSectionName)
            End If

            If result = Windows.Forms.DialogResult.OK Then
                '2. データを登録
                EntrySectionHistory(m_employeeID)
                ' The post history is sent only after the section call returns without an
                ' exception.
                EntryPostHistory(m_employeeID)
                'データ表示
                ViewSectionHistory(m_employeeID)
                'データ表示
                ViewPostHistory(m_employeeID)
                '3. 終了メッセージを表示する。[ＯＫ]を選択した場合
                If "完了しました" <> String.Empty Then
                    ShowInformationMessage("完了しました", Me.FormTitle, LenSectionName)
                End If
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, Me.FormTitle, LenSectionName)
        Finally
            result = Windows.Forms.DialogResult.None
        End Try

    End Sub

    '==============================================================================
    '   メソッド定義
    '==============================================================================

    '==============================================================================
    '   Controlイベント処理(Enterイベントハンドラ)
    '   機能：CStatusStripにdescriptionを設定する。
    '		1. CStatusStripにdescriptionを設定する。
    '   戻り値: なし
    '   事前設定：なし
    '   備考：なし
    '==============================================================================
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSectionName.Enter, txtSectionStartDate.Enter, txtSectionEndDate.Enter, _
    btnSectionSearch.Enter, btnSectionEntry.Enter, btnSectionDelete.Enter, _
    txtPostName.Enter, txtPostStartDate.Enter, txtPostEndDate.Enter, _
    btnPostSearch.Enter, btnPostEntry.Enter, btnPostDelete.Enter, _
    lstSectionHistory.Enter, lstPostHistory.Enter, _
    btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, _
    btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter

        '1. CStatusStripにdescriptionを設定する。
        tsslDescription.Text = ttipDescription.GetToolTip(DirectCast(sender, Control))

    End Sub

    '==============================================================================
    '   機能：ツールチップの設定
    '   備考：
    '==============================================================================
    Private Sub SetToolTip()

        '==============================================================================
        '   機能：ツールチップ設定処理
        '     1. ボタン
        '     2. 入力項目
        '   戻り値：なし
        '==============================================================================

        Try
            '1. ボタン
            ' ESC
            If Me.OwnerFormTitle = String.Empty Then
                ' When OwnerFormTitle is empty, the ESC and F11 tips refer to the menu. Otherwise
                ' they name the calling screen.
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If
            'F1
            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
            'F2 
            Me.ttipDescription.SetToolTip(Me.btnF2, "　")
            'F3
            Me.ttipDescription.SetToolTip(Me.btnF3, "　")
            'F4
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")
            'F5
            Me.ttipDescription.SetToolTip(Me.btnF5, "　")
            'F6
            Me.ttipDescription.SetToolTip(Me.btnF6, "　")
            'F7
            Me.ttipDescription.SetToolTip(Me.btnF7, "　")
            'F8
            Me.ttipDescription.SetToolTip(Me.btnF8, "　")
            'F9
            Me.ttipDescription.SetToolTip(Me.btnF9, "　")
            'F10
            Me.ttipDescription.SetToolTip(Me.btnF10, "　")
            'F11
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnF11, "入力データを登録し、メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("入力データを登録し、{0}画面に戻ります", Me.OwnerFormTitle))
            End If
            'F12
            Me.ttipDescription.SetToolTip(Me.btnF12, "入力データを登録します")

            '2. 入力項目
            'txtSectionName
            Me.ttipDescription.SetToolTip(Me.txtSectionName, String.Format("必須項目です。{0} {1}は{2}文字以下で入力してください", Me.lblSectionHistoryTitle.Text, Me.lblSectionNameTitle.Text, Fix(LenSectionName / 2)))
            'txtSectionStartDate
            Me.ttipDescription.SetToolTip(Me.txtSectionStartDate, String.Format("必須項目です。{0} {1}は""yyyy/MM/dd""形式で入力してください", Me.lblSectionHistoryTitle.Text, Me.lblSectionStartDateTitle.Text))
            'txtSectionEndDate
            Me.ttipDescription.SetToolTip(Me.txtSectionEndDate, String.Format("必須項目です。{0} {1}は""yyyy/MM/dd""形式で入力してください", Me.lblSectionHistoryTitle.Text, Me.lblSectionEndDateTitle.Text))
            'txtPostName
            Me.ttipDescription.SetToolTip(Me.txtPostName, String.Format("必須項目です。{0} {1}は{2}文字以下で入力してください", Me.lblPostHistoryTitle.Text, Me.lblPostNameTitle.Text, Fix(40 / 2)))
            'txtPostStartDate
            Me.ttipDescription.SetToolTip(Me.txtPostStartDate, String.Format("必須項目です。{0} {1}は""yyyy/MM/dd""形式で入力してください", Me.lblPostHistoryTitle.Text, Me.lblPostStartDateTitle.Text))
            'txtPostEndDate
            Me.ttipDescription.SetToolTip(Me.txtPostEndDate, String.Format("必須項目です。{0} {1}は""yyyy/MM/dd""形式で入力してください", Me.lblPostHistoryTitle.Text, Me.lblPostEndDateTitle.Text))

        Catch ex As Exception
            ' Errors are rethrown to the Load handler, which shows them as a message.
            Throw
        End Try

    End Sub

    '==============================================================================
    '   機能：和暦・年齢の表示
    '   備考：
    '==============================================================================
    Private Sub SetJStyleBirthdayAndAge()
        ' The only input is lblBirthday's text, so ViewEmployeeData must set that label before
        ' calling this.
        Dim birthday As DateTime
        Dim strBirthday As String = String.Empty
        Dim strBirthdayJs As String = String.Empty
        Try
            '生年月日
            strBirthday = Me.lblBirthday.Text
            '和暦
            Try
                ' A conversion failure is treated like an empty result, so an unparsable birthday
                ' clears the three labels instead of failing the load.
                strBirthdayJs = ConvertUtility.ConvertDate(strBirthday, "yyyy/MM/dd", "gg yy 年 MM 月 dd 日")
            Catch ex As Exception
                strBirthdayJs = String.Empty
            End Try
            ' Both branches fall through to the unit suffix below, so lblAge always ends with the
            ' age unit.
            If strBirthdayJs = String.Empty Then
                Me.lblBirthday.Text = String.Empty
                Me.lblBirthdayJpn.Text = String.Empty
                Me.lblAge.Text = String.Empty
            Else
                birthday = CDate(strBirthday)
                ' If the era-style text comes back identical to the input, no era text is shown.
                ' The age is still computed below from the parsed date.
                If (strBirthday.Equals(strBirthdayJs)) Then
                    Me.lblBirthdayJpn.Text = String.Empty
                    Me.lblAge.Text = String.Empty
                Else
                    Me.lblBirthdayJpn.Text = strBirthdayJs
                End If
                '年齢
                Me.lblAge.Text = ConvertUtility.ConvertAge(birthday, Now).ToString()
            End If
            '単位の追加
            Me.lblAge.Text = String.Format("{0} 歳", Me.lblAge.Text)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '==============================================================================
    '   機能：「所属履歴」テーブルの作成
    '   備考：
    '==============================================================================
    Private Function MakeSectionHistoryTable() As DataTable
        ' Columns are added without types, so every value is stored as text. Date ordering and
        ' comparison rely on fixed-width yyyy/MM/dd strings; for example, 2020/04/01 sorts before
        ' 2021/03/31 just as the dates do.
        Try
            Using dt As New DataTable("dtSectionHistory")
                dt.Columns.Add("EmployeeID")
                dt.Columns.Add("SectionID")
                dt.Columns.Add("StartDate")
                dt.Columns.Add("EndDate")
                dt.Columns.Add("SectionName1")

                dt.DefaultView.Sort = String.Format("{0} ASC", "StartDate")

                Return dt
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    '==============================================================================
    '   機能：「役職履歴」テーブルの作成
    '   備考：
    '==============================================================================
    Private Function MakePostHistoryTable() As DataTable
        ' Same untyped layout as the section table, but with PostID and a single PostName column.
        Try
            Using dt As New DataTable("dtPostHistory")
                dt.Columns.Add("EmployeeID")
                dt.Columns.Add("PostID")
                dt.Columns.Add("StartDate")
                dt.Columns.Add("EndDate")
                dt.Columns.Add("PostName")

                dt.DefaultView.Sort = String.Format("{0} ASC", "StartDate")

                Return dt
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    '==============================================================================
    '   機能：社員情報を表示
    '   備考：
    '==============================================================================
    Private Sub ViewEmployeeData(ByVal employeeID As Decimal)

        ' Only the first row returned by GetInfo is used. With no rows, the labels keep the empty
        ' text that ClearFormView set.
        Dim dtEmployeeB As dtEmployeeB
        Dim dt As DataTable
        Dim row As DataRow

        Try
            dtEmployeeB = New dtEmployeeB()
            dt = dtEmployeeB.GetInfo(employeeID)

            If 0 < dt.Rows.Count Then
                ' Sex is stored as an integer and shown as the name of the matching SexClass
                ' member. The birthday arrives as yyyyMMdd and is reformatted to yyyy/MM/dd before
                ' SetJStyleBirthdayAndAge reads it back from the label.
                row = dt.Rows(0)

                '社員ID
                lblEmployeeID.Text = row("EmployeeID").ToString()
                '社員番号
                Me.lblEmployeeNo.Text = row("EmployeeNO").ToString()
                '氏名
                Me.lblEmployeeName.Text = String.Format("{0}　{1}", row("FamilyName"), row("FirstName"))
                '性別
                Me.lblSex.Text = CType(CInt(row("Sex")), SexClass).ToString()
                '生年月日
                Me.lblBirthday.Text = ConvertUtility.ConvertDate(row("Birthday").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                '生年月日和暦、年齢
                Call SetJStyleBirthdayAndAge()
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not dtEmployeeB Is Nothing Then
                dtEmployeeB = Nothing
            End If
            If Not row Is Nothing Then
                row = Nothing
            End If
        End Try

    End Sub

    '==============================================================================
    '   機能：所属履歴情報を表示
    '   備考：
    '==============================================================================
    Private Sub ViewSectionHistory(ByVal employeeID As Decimal)

        ' Rebuilds m_sectionHistory from GetList, discarding any buffered edits. It runs at load
        ' and after each registration.
        Dim dtSectionHistoryB As dtSectionHistoryB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Try
            'データセットのビュー作成
            dtSectionHistoryB = New dtSectionHistoryB()
            dt = dtSectionHistoryB.GetList(employeeID)

            ' Only the rows are cleared; the table object with its columns is kept.
            Me.m_sectionHistory.Rows.Clear()
            For Each row As DataRow In dt.Rows
                '行作成
                dr = m_sectionHistory.NewRow()
                dr("EmployeeID") = row("EmployeeID")
                dr("SectionID") = row("SectionID")
                ' Stored dates arrive as yyyyMMdd and are buffered as yyyy/MM/dd.
                ' EntrySectionHistory strips the slashes again, so 20200401 becomes 2020/04/01
                ' here and 20200401 on the way back.
                dr("StartDate") = ConvertUtility.ConvertDate(row("StartDate").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                dr("EndDate") = ConvertUtility.ConvertDate(row("EndDate").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                ' The five name levels are joined without any separator into SectionName1, the
                ' only name column the buffer has.
                dr("SectionName1") = String.Format("{0}{1}{2}{3}{4}", row("SectionName1"), row("SectionName2"), row("SectionName3"), row("SectionName4"), row("SectionName5"))
                Me.m_sectionHistory.Rows.Add(dr)
            Next
            ' AcceptChanges leaves every loaded row Unchanged. A later RejectChanges in the check
            ' routine therefore undoes only the row that the check itself added.
            Me.m_sectionHistory.AcceptChanges()
            ' A copy's view is passed because RefreshSectionHistory re-sorts and disposes the view
            ' it receives.
            RefreshSectionHistory(m_sectionHistory.Copy().DefaultView)
        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                ' Only the table returned by the business layer is disposed. The rows in
                ' m_sectionHistory were created with NewRow and hold copied values.
                dt.Dispose()
                dt = Nothing
            End If
            If Not dr Is Nothing Then
                dr = Nothing
            End If
            If Not dtSectionHistoryB Is Nothing Then
                dtSectionHistoryB = Nothing
            End If
        End Try

    End Sub

    '==============================================================================
    '   機能：役職履歴情報を表示
    '   備考：
    '==============================================================================
    Private Sub ViewPostHistory(ByVal employeeID As Decimal)

        ' Same rebuild as ViewSectionHistory for m_postHistory, with PostName copied as a single
        ' value.
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Try
            'データセットのビュー作成
            Dim dtPostHistoryB As New dtPostHistoryB()
            dt = dtPostHistoryB.GetList(employeeID)

            Me.m_postHistory.Rows.Clear()
            For Each row As DataRow In dt.Rows
                '行作成
                dr = m_postHistory.NewRow()
                dr("EmployeeID") = row("EmployeeID")
                dr("PostID") = row("PostID")
                ' Same yyyyMMdd to yyyy/MM/dd conversion as the section history. EntryPostHistory
                ' reverses it.
                dr("StartDate") = ConvertUtility.ConvertDate(row("StartDate").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                dr("EndDate") = ConvertUtility.ConvertDate(row("EndDate").ToString(), "yyyyMMdd", "yyyy/MM/dd")
                dr("PostName") = row("PostName")
                Me.m_postHistory.Rows.Add(dr)
            Next
            Me.m_postHistory.AcceptChanges()
            RefreshPostHistory(m_postHistory.Copy().DefaultView)
        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            If Not dr Is Nothing Then
                dr = Nothing
            End If
        End Try

    End Sub

    '==============================================================================
    '   機能：所属履歴情報をデータテーブルに追加
    '   備考：
    '==============================================================================
    Private Sub CheckSectionHistoryBeforeEntry()
        ' Validates the inputs and appends them as a row. It then walks the periods in date order
        ' to detect overlaps, and in one case splits an open-ended period. On success, the member
        ' table is replaced by the adjusted copy; on failure, the added row is rolled back.
        Dim checker As CheckLibrary = Nothing
        Dim dv As DataView = Nothing

        Try
            'オブジェクトをチェック
            checker = New CheckLibrary(ttipDescription)
            ' The checks run in order, and the first failure throws InputItemCheckException before
            ' any row is added.
            checker.CheckNotInput(txtSectionName)
            ' The limit here is LenSectionName (100). The tooltip from SetToolTip quotes Fix(100 /
            ' 2) = 50 characters. The post name uses 40 and 20 the same way.
            checker.CheckLengthExceeds(txtSectionName, LenSectionName)
            checker.CheckNotInput(txtSectionStartDate)
            checker.CheckLengthExceeds(txtSectionStartDate, 10)
            checker.CheckNotDate(txtSectionStartDate, String.Format("{0}(開始)", Me.lblSectionHistoryTitle.Text))
            checker.CheckNotInput(txtSectionEndDate)
            checker.CheckLengthExceeds(txtSectionEndDate, 10)
            checker.CheckNotDate(txtSectionEndDate, String.Format("{0}(終了)", Me.lblSectionHistoryTitle.Text))
            checker.CheckGreater(txtSectionStartDate, txtSectionEndDate, Me.lblSectionHistoryTitle.Text)
            ' Values go in the column order of MakeSectionHistoryTable. EmployeeID comes from
            ' lblEmployeeID, SectionID from the Tag set by the search dialog or the edit menu, and
            ' both dates as typed.
            Me.m_sectionHistory.Rows.Add(lblEmployeeID.Text, _
                            Me.txtSectionName.Tag, _
                            Me.txtSectionStartDate.Text, _
                            Me.txtSectionEndDate.Text, _
                            Me.txtSectionName.Text)

            'データテーブルのビュー作成
            dv = m_sectionHistory.Copy().DefaultView
            ' Sorting by start date and then end date, both compared as yyyy/MM/dd strings, lets
            ' the loop treat each row's predecessor in the view as the previous period.
            dv.Sort = String.Format("{0} ASC,{1} ASC", "StartDate", "EndDate")
            Dim thisStartDate As String
            Dim thisEndDate As String
            ' The previous-period trackers start at the minimum date (0001/01/01), so the first
            ' row can never count as an overlap. That also means index i - 1 is only used when i
            ' is at least 1.
            Dim nextEndDate As String = DateTime.MinValue.ToString("yyyy/MM/dd")
            Dim nextStartDate As String = DateTime.MinValue.ToString("yyyy/MM/dd")
            For i = 0 To dv.Count - 1
                thisStartDate = dv.Item(i).Row("StartDate").ToString()
                ' A period counts as overlapping when its start string is earlier than the
                ' previous end. A start equal to the previous end passes.
                thisEndDate = dv.Item(i).Row("EndDate").ToString()
                '日付重複チェック
                If thisStartDate < nextEndDate Then
                    '2件目以降終了日が無ければエラー(開始日が前日にもならない)
                    If nextEndDate = DateTime.MaxValue.ToString("yyyy/MM/dd") Then
                        ' Worked case: existing 2020/04/01–9999/12/31 and new
                        ' 2021/04/01–2021/09/30. At i = 1, 2021/04/01 is before 9999/12/31, the
                        ' previous end is the open marker, and 2020/04/01 < 2021/04/01. The new
                        ' row becomes 2021/04/01–9999/12/31 and the old one 2020/04/01–2021/03/31.
                        ' Overlapping a closed period throws. So does a start that is not later
                        ' than the open period's start.
                        If nextStartDate < thisStartDate Then
                            '前の開始日を前日にセット終了日をMaxに
                            dv.Item(i).Row("EndDate") = DateTime.MaxValue.ToString("yyyy/MM/dd")
                            dv.Item(i - 1).Row("EndDate") = DateAdd(DateInterval.Day, -1, CDate(thisStartDate)).ToString("yyyy/MM/dd")
                        Else
                            Throw New ArgumentException("適用期間が重複しています")
                        End If
                    Else
                        Throw New ArgumentException("適用期間が重複しています")
                    End If
                End If
                ' The trackers take the values read at the top of this iteration, before any
                ' change made above.
                nextEndDate = thisEndDate
                nextStartDate = thisStartDate
            Next
            '最後の終了日が無限大でない場合無限大にする
            thisEndDate = dv.Item(dv.Count - 1).Item("EndDate").ToString()
            ' The latest period is always left open: whatever end date was typed for it becomes
            ' 9999/12/31. The view is never empty here, because a row was just added.
            If thisEndDate <> DateTime.MaxValue.ToString("yyyy/MM/dd") Then
                dv.Item(dv.Count - 1).Item("EndDate") = DateTime.MaxValue.ToString("yyyy/MM/dd")
            End If
            'データテーブルを更新
            Me.m_sectionHistory = dv.Table
            ' dv.Table is the copy, so this replaces the member reference. AcceptChanges then
            ' marks the added and adjusted rows Unchanged.
            Me.m_sectionHistory.AcceptChanges()
        Catch ex As InputItemCheckException
            ' The original table still holds any row added in this call in the Added state, and
            ' RejectChanges removes it. When a field check failed first, there is nothing pending
            ' to undo.
            Me.m_sectionHistory.RejectChanges()
            Throw
        Catch ex As ArgumentException
            Me.m_sectionHistory.RejectChanges()
            Throw
        Catch ex As Exception
            Throw
        Finally
            ' The checker and the sorted view are disposed on every path, success or failure.
            If Not checker Is Nothing Then
                checker.Dispose()
                checker = Nothing
            End If
            If Not dv Is Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
        End Try
    End Sub

    '==============================================================================
    '   機能：役職履歴情報をデータテーブルに追加
    '   備考：
    '==============================================================================
    Private Sub CheckPostHistoryBeforeEntry()
        ' Same algorithm as CheckSectionHistoryBeforeEntry, applied to m_postHistory, with a
        ' 40-character limit on the post name.
        Dim checker As CheckLibrary = Nothing
        Dim dv As DataView = Nothing

        Try
            'オブジェクトをチェック
            checker = New CheckLibrary(ttipDescription)
            checker.CheckNotInput(txtPostName)
            checker.CheckLengthExceeds(txtPostName, 40)
            checker.CheckNotInput(txtPostStartDate)
            checker.CheckLengthExceeds(txtPostStartDate, 10)
            checker.CheckNotDate(txtPostStartDate, String.Format("{0}(開始)", Me.lblPostHistoryTitle.Text))
            checker.CheckNotInput(txtPostEndDate)
            checker.CheckLengthExceeds(txtPostEndDate, 10)
            checker.CheckNotDate(txtPostEndDate, String.Format("{0}(終了)", Me.lblPostHistoryTitle.Text))
            checker.CheckGreater(txtPostStartDate, txtPostEndDate, Me.lblPostHistoryTitle.Text)
            ' EmployeeID comes from lblEmployeeID, and PostID from the Tag set by the post search
            ' or the post edit menu.
            Me.m_postHistory.Rows.Add(lblEmployeeID.Text, _
                            Me.txtPostName.Tag, _
                            Me.txtPostStartDate.Text, _
                            Me.txtPostEndDate.Text, _
                            Me.txtPostName.Text)

            'データテーブルのビュー作成
            dv = m_postHistory.Copy().DefaultView
            dv.Sort = String.Format("{0} ASC,{1} ASC", "StartDate", "EndDate")
            Dim thisStartDate As String
            Dim thisEndDate As String
            Dim nextEndDate As String = DateTime.MinValue.ToString("yyyy/MM/dd")
            Dim nextStartDate As String = DateTime.MinValue.ToString("yyyy/MM/dd")
            For i = 0 To dv.Count - 1
                thisStartDate = dv.Item(i).Row("StartDate").ToString()
                thisEndDate = dv.Item(i).Row("EndDate").ToString()
                '日付重複チェック
                If thisStartDate < nextEndDate Then
                    '2件目以降終了日が無ければエラー(開始日が前日にもならない)
                    If nextEndDate = DateTime.MaxValue.ToString("yyyy/MM/dd") Then
                        ' Only a previous open-ended period that starts strictly earlier is split.
                        ' Its end becomes the day before this start, and this row becomes the open
                        ' one.
                        If nextStartDate < thisStartDate Then
                            '前の開始日を前日にセット終了日をMaxに
                            dv.Item(i).Row("EndDate") = DateTime.MaxValue.ToString("yyyy/MM/dd")
                            dv.Item(i - 1).Row("EndDate") = DateAdd(DateInterval.Day, -1, CDate(thisStartDate)).ToString("yyyy/MM/dd")
                        Else
                            Throw New ArgumentException("適用期間が重複しています")
                        End If
                    Else
                        Throw New ArgumentException("適用期間が重複しています")
                    End If
                End If
                nextEndDate = thisEndDate
                nextStartDate = thisStartDate
            Next
            '最後の終了日が無限大でない場合無限大にする
            thisEndDate = dv.Item(dv.Count - 1).Item("EndDate").ToString()
            ' The latest post period is forced open-ended, like the section history.
            If thisEndDate <> DateTime.MaxValue.ToString("yyyy/MM/dd") Then
                dv.Item(dv.Count - 1).Item("EndDate") = DateTime.MaxValue.ToString("yyyy/MM/dd")
            End If
            'データテーブルを更新
            Me.m_postHistory = dv.Table
            Me.m_postHistory.AcceptChanges()
        Catch ex As InputItemCheckException
            ' Removes the post row added in this call so the list and the buffer stay in step.
            Me.m_postHistory.RejectChanges()
            Throw
        Catch ex As ArgumentException
            Me.m_postHistory.RejectChanges()
            Throw
        Catch ex As Exception
            Throw
        Finally
            If Not checker Is Nothing Then
                checker.Dispose()
                checker = Nothing
            End If
            If Not dv Is Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
        End Try
    End Sub

    '==============================================================================
    '   機能：リストボックスの内容の表示
    '   備考：
    '==============================================================================
    Private Sub RefreshSectionHistory(ByVal dv As DataView)

        ' Rebuilds the list box from the given view. Each item is inserted at index 0, so the
        ' ascending sort ends with the latest period at the top of the list.
        Dim dr As DataRow = Nothing
        Dim sectionName As String
        Dim endDate As String
        Dim startDate As String

        Try

            '２つの内容を連結
            '所属履歴 開始日から終了日で表示
            dv.Sort = String.Format("{0} ASC,{1} ASC", "StartDate", "EndDate")
            Me.lstSectionHistory.Items.Clear()
            For i = 0 To dv.Count - 1
                dr = dv.Item(i).Row
                sectionName = dr("SectionName1").ToString()
                ' The name is padded to LenSectionName so the dates line up in the list. Trim
                ' removes the padding again when an item is split.
                sectionName = StringUtility.PadRight(sectionName, LenSectionName, " "c)
                startDate = dr("StartDate").ToString()
                endDate = dr("EndDate").ToString()

                ' The delete and edit handlers read parts 0 to 2 of a split on the separator, so
                ' this layout must stay in step with them.
                Me.lstSectionHistory.Items.Insert(0, _
                    String.Format("{0} {3}{1} {3}{2}", sectionName, startDate, endDate, separator))

            Next

        Catch ex As Exception
            Throw
        Finally
            ' The received view is disposed here. That is why every caller passes a view of a copy
            ' rather than the member table's own DefaultView.
            If Not dv Is Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
            If Not dr Is Nothing Then
                dr = Nothing
            End If
        End Try

    End Sub

    '==============================================================================
    '   機能：リストボックスの内容の表示
    '   備考：
    '==============================================================================
    Private Sub RefreshPostHistory(ByVal dv As DataView)

        ' Same as RefreshSectionHistory for posts, padding PostName to 40 to match the post name
        ' limit used by the check.
        Dim dr As DataRow = Nothing
        Dim postName As String
        Dim endDate As String
        Dim startDate As String

        Try

            '２つの内容を連結
            '役職履歴 開始日から終了日で表示
            dv.Sort = String.Format("{0} ASC,{1} ASC", "StartDate", "EndDate")
            Me.lstPostHistory.Items.Clear()
            For i = 0 To dv.Count - 1
                dr = dv.Item(i).Row
                postName = dr("PostName").ToString()
                postName = StringUtility.PadRight(postName, 40, " "c)
                startDate = dr("StartDate").ToString()
                endDate = dr("EndDate").ToString()

                Me.lstPostHistory.Items.Insert(0, _
                    String.Format("{0} {3}{1} {3}{2}", postName, startDate, endDate, separator))

            Next

        Catch ex As Exception
            Throw
        Finally
            If Not dv Is Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
            If Not dr Is Nothing Then
                dr = Nothing
            End If
        End Try

    End Sub

    '==============================================================================
    '   機能：所属履歴情報を登録
    '   備考：
    '==============================================================================
    Private Sub EntrySectionHistory(ByVal employeeID As Decimal)

        ' Sends the whole buffer, not a difference. Every row is tagged with the RowState text
        ' Added, and the business layer receives the employee ID together with the full list.
        Dim dtSectionHistoryB As dtSectionHistoryB
        Dim dtImport As DataTable
        Dim drImport As DataRow
        Try
            dtSectionHistoryB = New dtSectionHistoryB()
            dtImport = dtSectionHistoryB.GetTableSchema()
            ' RowState is an extra column added to the schema returned by GetTableSchema. It
            ' carries the name of DataRowState.Added as text.
            dtImport.Columns.Add("RowState")

            '更新用データテーブルに更新分のデータをコピー
            For Each row As DataRow In Me.m_sectionHistory.Rows
                drImport = dtImport.NewRow
                drImport("EmployeeID") = row("EmployeeID")
                drImport("SectionID") = row("SectionID")
                ' Removing the slashes turns yyyy/MM/dd back into the yyyyMMdd form that
                ' ViewSectionHistory reads. For example, 9999/12/31 becomes 99991231.
                drImport("StartDate") = row("StartDate").ToString().Replace("/", String.Empty)
                drImport("EndDate") = row("EndDate").ToString().Replace("/", String.Empty)
                drImport("RowState") = DataRowState.Added.ToString()
                dtImport.Rows.Add(drImport)
            Next

            ' After delete-all, the table passed here has no rows.
            dtSectionHistoryB.UpdateSectionHistoryInfo(employeeID, dtImport)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '==============================================================================
    '   機能：役職履歴情報を登録
    '   備考：
    '==============================================================================
    Private Sub EntryPostHistory(ByVal employeeID As Decimal)

        ' Same full-list export as EntrySectionHistory, with PostID in place of SectionID.
        Dim dtPostHistoryB As dtPostHistoryB
        Dim dtImport As DataTable
        Dim drImport As DataRow
        Try
            dtPostHistoryB = New dtPostHistoryB()
            dtImport = dtPostHistoryB.GetTableSchema()
            dtImport.Columns.Add("RowState")

            '更新用データテーブルに更新分のデータをコピー
            For Each row As DataRow In Me.m_postHistory.Rows
                drImport = dtImport.NewRow
                drImport("EmployeeID") = row("EmployeeID")
                drImport("PostID") = row("PostID")
                ' Dates go back to yyyyMMdd, reversing the conversion in ViewPostHistory.
                drImport("StartDate") = row("StartDate").ToString().Replace("/", String.Empty)
                drImport("EndDate") = row("EndDate").ToString().Replace("/", String.Empty)
                drImport("RowState") = DataRowState.Added.ToString()
                dtImport.Rows.Add(drImport)
            Next

            dtPostHistoryB.UpdatePostHistoryInfo(employeeID, dtImport)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '==============================================================================
    '   機能：オブジェクトをクリア
    '   備考：
    '==============================================================================
    Private Sub ClearFormView()
        '基礎情報 クリア
        Me.lblEmployeeID.Text = String.Empty
        ' Blanks the header, which ViewEmployeeData refills only when GetInfo returns a row.
        Me.lblEmployeeNo.Text = String.Empty
        Me.lblEmployeeName.Text = String.Empty
        Me.lblSex.Text = String.Empty
        Me.lblBirthday.Text = String.Empty
        Me.lblBirthdayJpn.Text = String.Empty
        Me.lblAge.Text = String.Empty

        '所属履歴 クリア
        Me.txtSectionName.Clear()
        Me.txtSectionStartDate.Clear()
        ' Both end-date boxes start at the open-ended 9999/12/31. The check routine keeps the
        ' latest period at that value anyway.
        Me.txtSectionEndDate.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")
        Me.lstSectionHistory.Items.Clear()

        '役職履歴 クリア
        Me.txtPostName.Clear()
        Me.txtPostStartDate.Clear()
        Me.txtPostEndDate.Text = DateTime.MaxValue.ToString("yyyy/MM/dd")
        Me.lstPostHistory.Items.Clear()

    End Sub

End Class
