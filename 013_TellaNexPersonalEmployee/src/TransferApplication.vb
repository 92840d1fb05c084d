' Drives a Windows Forms screen for entering, browsing, saving and deleting employee transfer
' applications, one record at a time. Each navigation path (latest, previous, next, new) fills the
' controls through AcquisitionDisplay or MoveNewTransferData, then records the mode in m_editMode
' and the current table in m_transferData. Saving runs CheckBeforeEntry, then GetTransferInfo
' rebuilds m_transferData from the controls before dtTransferApplicationB.Excute persists it, and
' the newest record is reloaded. m_editFlg is derived from the record's decision class and gates
' saving and deleting, while m_editMode gates copying, starting a new record and moving forward.
' Employee, section and post lookups fill visible text plus hidden ID labels, and only those IDs
' are written back on save.
Option Explicit On
Option Strict On

Imports TellaNex.Common
Imports TellaNex.Common.Classes
Imports TellaNex.Common.Exceptions
Imports TellaNex.Common.Forms
Imports TellaNex.Business
Imports Smart.Common.ClassLibrary

Imports System.Text

''' <summary>
''' A single form holds the whole workflow: the controls are the only copy of the record being
''' edited until GetTransferInfo copies them into m_transferData.
''' </summary>
Public Class TransferApplication
    Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region "Declarations & Constructors"
    ''' <summary>
    ''' The {0} placeholder receives the action name ("削除" or "登録"), and the result is thrown when
    ''' m_editFlg is False, so the user sees why the button did nothing.
    ''' </summary>
    Private Const NoEntryMessage As String = "審査は完了しているため{0}できません"

    ''' <summary>
    ''' True while the shown record may be saved or deleted: set for a new record and, for a loaded
    ''' one, only when its TransferDecisionClass is empty.
    ''' </summary>
    Private m_editFlg As Boolean
    ''' <summary>
    ''' Added means an unsaved new record, Modified means one loaded from the database; F2, F3 and
    ''' F7 act only in Modified, and F8 refuses Added.
    ''' </summary>
    Private m_editMode As DataRowState
    ''' <summary>
    ''' The table for the current record; GetTransferInfo clears its rows and adds one built from
    ''' the controls, so it must already hold the right columns before a save.
    ''' </summary>
    Private m_transferData As DataTable
    ''' <summary>
    ''' Starts on Application so that F5 fills the applicant fields if neither employee number box
    ''' has had focus yet.
    ''' </summary>
    Private m_employeeInfoTarget As EmployeeInfoTagets = EmployeeInfoTagets.Application

    ''' <summary>
    ''' Selects which employee block (applicant or transfer target) the F5 employee search writes
    ''' its choice into.
    ''' </summary>
    Private Enum EmployeeInfoTagets
        Application
        Transfer
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">ログイン情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = Common.Classes.DecryptLoginInfo(loginInfo)

    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">ログイン情報</param>
    ''' <param name="ownerFormTitle">遷移元フォームタイトル</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, _
                   ByVal ownerFormTitle As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_loginInfo = Common.Classes.DecryptLoginInfo(loginInfo)
        ' OwnerFormTitle is read by SetToolTip: when it is empty the Esc and F11 hints say the
        ' form returns to the menu, otherwise they name this screen.
        Me.OwnerFormTitle = ownerFormTitle

    End Sub

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Hints are set before any record is loaded, and the newest record (or a new blank one) is
    ''' shown on open.
    ''' </summary>
    Private Sub TransferApplication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ヒント設定
            SetToolTip()
            ' 最終データ表示
            MoveLastTransferData()
        Catch ex As Exception
            ' A load failure is shown as a message rather than thrown, so the form still opens
            ' with whatever was filled before the error.
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' Focus moving onto any function or search button hides the input-log list; Control_Enter also
    ''' handles these same events to update the status text.
    ''' </summary>
    Private Sub flp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, btnPostSearch.Enter, btnSectionSearch.Enter
        Me.lstInputLog.Visible = False
    End Sub

    ''' <summary>
    ''' Remembering the last focused employee box lets F5 decide where its result goes; focusing the
    ''' F5 button itself does not change this value.
    ''' </summary>
    Private Sub txtApplicationNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplicationNo.Enter
        m_employeeInfoTarget = EmployeeInfoTagets.Application
    End Sub

    Private Sub txtTransferNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransferNo.Enter
        m_employeeInfoTarget = EmployeeInfoTagets.Transfer
    End Sub
#End Region

#Region "Program Events"
    ''' <summary>
    ''' 終了ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ' Closing goes through the form's normal close path, so any errors from close handlers are
        ' reported instead of propagating.
        Try
            Me.Close()
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 要望ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Try
            ' The login info is re-encrypted because the request form's constructor takes the
            ' encrypted string, as this form's constructors do.
            Dim loginInfo As String = EncryptLoginInfo(m_loginInfo)
            ' The form hides while the modal request form is open, and the Finally block shows it
            ' again even if the dialog throws.
            Me.Hide()
            Using frm As New TellaNex.Common.Forms.RequestInput(loginInfo, Me.FormTitle)
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' コピーボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Try
            '要注意：ロジックを理解してから変更する事
            If m_editMode = DataRowState.Modified Then
                ' Passing False keeps every entered value on screen; only the record ID,
                ' application date (today), mode (Added) and status label are replaced, which
                ' turns the shown record into a copy.
                MoveNewTransferData(False)
                ' The transfer-from section and post depend on the application date, so they are
                ' reloaded for the new date when the target employee ID is numeric.
                If txtTransferApplicationDate.Text <> String.Empty AndAlso _
                   IsNumeric(lblTransferID.Text) = True Then
                    SetTransferFromInfo(CType(lblTransferID.Text, Decimal), txtTransferApplicationDate.Text.Replace("/", String.Empty))
                End If
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 新規ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Try
            ' Starting a new record only happens from a loaded record; while already in Added mode
            ' F3 is ignored and entered values stay.
            If m_editMode = DataRowState.Modified Then
                ' True clears the entry controls first, unlike F2, so the new record starts blank
                ' apart from the new ID and today's date.
                MoveNewTransferData(True)
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 社員検索ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            ' The inner Try reports errors, while the outer Finally makes sure the hidden form
            ' reappears in every case.
            Try
                Dim loginInfo As String = EncryptLoginInfo(m_loginInfo)
                Me.Hide()
                Using frm As New EmployeeList(loginInfo, Me.FormTitle, True)
                    If frm.ShowDialog() = DialogResult.OK Then
                        ' The target is whichever employee number box last received focus, as
                        ' recorded by the two Enter handlers.
                        If m_employeeInfoTarget = EmployeeInfoTagets.Application Then
                            txtApplicationNo.Text = frm.SelectedEmployeeNo
                            lblApplicationID.Text = frm.SelectedEmployeeID.ToString
                            lblApplicationName.Text = frm.SelectedEmployeeName
                        Else
                            txtTransferNo.Text = frm.SelectedEmployeeNo
                            lblTransferID.Text = frm.SelectedEmployeeID.ToString
                            lblTransferName.Text = frm.SelectedEmployeeName
                            ' Only the transfer target affects the transfer-from info, so only
                            ' that branch refreshes it, and only when an application date exists.
                            If txtTransferApplicationDate.Text <> String.Empty Then
                                SetTransferFromInfo(CType(lblTransferID.Text, Decimal), txtTransferApplicationDate.Text.Replace("/", String.Empty))
                            End If
                        End If
                    End If
                End Using
            Catch ex As Exception
                Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
            End Try
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' 前へボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        Dim transferApplicationID As Decimal
        Dim result As Boolean = False
        Try
            ' A non-numeric or empty ID label makes this conversion throw; the Catch below reports
            ' it and the shown record is kept.
            transferApplicationID = CType(lblTransferApplicationID.Text, Decimal)
            ' Returns False without changing the screen when the ID is 1 or less or no earlier
            ' record exists.
            result = MovePreviousTransferData(transferApplicationID)
            If result = False Then
                If "" <> String.Empty Then
                    Me.ShowExclamationMessage("", Me.FormTitle, 100)
                End If
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 次へボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF7.Click
        Dim transferApplicationID As Decimal
        Dim result As Boolean = False
        Try
            transferApplicationID = CType(lblTransferApplicationID.Text, Decimal)
            ' Returns False without changing the screen when the form is in Added mode or no later
            ' record exists.
            result = MoveNextTransferData(transferApplicationID)
            If result = False Then
                If "" <> String.Empty Then
                    Me.ShowExclamationMessage("", Me.FormTitle, 100)
                End If
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 削除ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        Dim result As DialogResult = DialogResult.OK
        '削除内容確認
        Try
            ' A record whose review has finished (m_editFlg False) cannot be deleted; the thrown
            ' message explains this.
            If m_editFlg = True Then
                ' 新規状態は削除ボタン無効
                If m_editMode <> DataRowState.Added Then
                    ' 確認
                    If "削除しますか？" <> String.Empty Then
                        ' Deletion proceeds only if the user confirms with OK; Cancel leaves the
                        ' record untouched.
                        result = Me.ShowQuestionMessage("削除しますか？", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
                    End If

                    ' DeleteTransferData also moves the display to the next, previous or a new
                    ' record, so no reload is needed here.
                    If result = Windows.Forms.DialogResult.OK Then
                        ' データ削除
                        DeleteTransferData()
                        If "" <> String.Empty Then
                            Me.ShowInformationMessage("", Me.FormTitle, 100)
                        End If
                    End If
                End If
            Else
                ' ArgumentException is used only to carry the message to the Catch below, which
                ' displays it.
                Throw New ArgumentException(String.Format(TransferApplication.NoEntryMessage, ("削除")))
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            result = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' クリアボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        Try
            ' Clears only the entry fields and looked-up names; the record ID, mode and status
            ' labels keep their values.
            ClearFormView()
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 登録＆終了ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click
        Dim ret As DialogResult = DialogResult.OK

        Try
            ' Saving is blocked for records whose review is complete, the same rule used by
            ' delete.
            If m_editFlg = True Then
                If "" <> String.Empty Then
                    ret = Me.ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
                End If
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Validation throws on the first failed rule, so UpdateTransferData and Close
                    ' are skipped and the user can correct the input.
                    CheckBeforeEntry()
                    ' After saving, UpdateTransferData reloads the newest record before the form
                    ' closes.
                    UpdateTransferData()
                    If "完了しました" <> String.Empty Then
                        Me.ShowInformationMessage("完了しました", Me.FormTitle, 100)
                    End If
                    ' Close happens only after a successful save; a validation or save error
                    ' leaves the form open with its message shown.
                    Me.Close()
                End If
            Else
                Throw New ArgumentException(String.Format(TransferApplication.NoEntryMessage, ("登録")))
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ret = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' 登録ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click
        Dim result As DialogResult = DialogResult.OK

        Try
            ' Same rules and steps as F11, except that the form stays open and shows the newest
            ' record afterwards.
            If m_editFlg = True Then
                If "" <> String.Empty Then
                    result = Me.ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
                End If
                If result = Windows.Forms.DialogResult.OK Then
                    ' Any exception from the checks stops the save before anything is written.
                    CheckBeforeEntry()
                    UpdateTransferData()
                    If "完了しました" <> String.Empty Then
                        Me.ShowInformationMessage("完了しました", Me.FormTitle, 100)
                    End If
                End If
            Else
                Throw New ArgumentException(String.Format(TransferApplication.NoEntryMessage, ("登録")))
            End If
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            result = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' 部署検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSectionSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSectionSearch.Click
        Try

            ' Produces "SectionName1 ASC, SectionName2 ASC, SectionName3 ASC, SectionName4 ASC,
            ' SectionName5 ASC", ordering sections level by level.
            Dim orderBy As String = String.Format("{0} ASC, {1} ASC, {2} ASC, {3} ASC, {4} ASC", _
                                                  "SectionName1", "SectionName2", "SectionName3", "SectionName4", "SectionName5")

            Using search As New SearchForm
                ' Searches mtSection, shows the five section-name columns and returns SectionID as
                ' the selected value, sorted by orderBy.
                Dim ret As DialogResult = search.ShowDialog("部署", "mtSection", _
                                                            New String() {"SectionName1", "SectionName2", "SectionName3", "SectionName4", "SectionName5"}, _
                                                            New String() {"SectionID"}, _
                                                            orderBy)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' The visible name and the hidden ID are set together; GetTransferInfo saves
                    ' lblSectionId, not the text, so they must stay paired.
                    txtTransferToSection.Text = search.SelectedText
                    lblSectionId.Text = search.SelectedValue
                    ' Moving focus to the post box guides entry through section, post and start
                    ' date in order.
                    txtTransferToPost.Focus()
                End If
            End Using

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 役職検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPostSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostSearch.Click
        Try

            ' Posts are listed in PostID order rather than by name.
            Dim orderBy As String = String.Format("{0} ASC", "PostID")

            Using search As New SearchForm
                Dim ret As DialogResult = search.ShowDialog("役職", "mtPost", _
                                                            New String() {"PostName"}, _
                                                            New String() {"PostID"}, _
                                                            orderBy)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' As with sections, the hidden lblPostId is what gets saved, so it is set
                    ' together with the displayed name.
                    txtTransferToPost.Text = search.SelectedText
                    lblPostId.Text = search.SelectedValue
                    ' Focus moves on to the start date, the next field after the post.
                    txtApplicationBeginningDay.Focus()
                End If
            End Using

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 申請社員キーアップ時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtApplicationEmployeeID_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtApplicationNo.KeyUp
        Try
            ' Enter triggers the lookup immediately; Validated repeats it when focus leaves, so
            ' either path fills the ID and name.
            If txtApplicationNo.Text <> String.Empty AndAlso e.KeyCode = Keys.Enter Then
                SetApplicationInfo(txtApplicationNo.Text)
            End If
        Catch ex As Exception
            ' Errors here use the error message style, unlike the exclamation style used by the
            ' buttons.
            Me.ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 対象社員キーアップ時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTransterEmployeeID_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTransferNo.KeyUp
        Try
            ' Unlike the Validated handler below, Enter here does not refresh the transfer-from
            ' info.
            If txtTransferNo.Text <> String.Empty AndAlso e.KeyCode = Keys.Enter Then
                SetTransferInfo(txtTransferNo.Text)
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 申請日
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTransferApplicationDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransferApplicationDate.Validated
        Try
            ' Changing the date can change the section and post in force, so the transfer-from
            ' labels are reloaded for that date.
            If txtTransferApplicationDate.Text <> String.Empty AndAlso _
               IsNumeric(lblTransferID.Text) = True Then
                ' Slashes are stripped to match the yyyyMMdd form, e.g. "yyyy/MM/dd" text becomes
                ' "yyyyMMdd".
                SetTransferFromInfo(CType(lblTransferID.Text, Decimal), txtTransferApplicationDate.Text.Replace("/", String.Empty))
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 申請社員
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtApplicationEmployeeID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplicationNo.Validated
        Try
            ' An empty box leaves the previous ID and name labels as they were.
            If txtApplicationNo.Text <> String.Empty Then
                SetApplicationInfo(txtApplicationNo.Text)
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 対象社員
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTransferEmployeeID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransferNo.Validated
        Try
            If txtTransferNo.Text <> String.Empty Then
                ' The employee lookup runs first because the transfer-from query needs the ID
                ' label it sets.
                SetTransferInfo(txtTransferNo.Text)
                ' IsNumeric guards the conversion below, since an unknown employee number leaves
                ' lblTransferID empty.
                If txtTransferApplicationDate.Text <> String.Empty AndAlso _
                   IsNumeric(lblTransferID.Text) = True Then
                    SetTransferFromInfo(CType(lblTransferID.Text, Decimal), txtTransferApplicationDate.Text.Replace("/", String.Empty))
                End If
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' 社員番号で社員情報を取得します
    ''' </summary>
    ''' <param name="employeeNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEmployeeInfo(ByVal employeeNo As String) As DataRow

        ' A fresh business object is created per call, so no lookup state is shared between calls.
        Dim dt As dtEmployeeB = Nothing

        Try
            dt = New dtEmployeeB
            ' The returned row, or Nothing when dtEmployeeB finds no employee, is passed straight
            ' through; callers treat Nothing as not found.
            Return dt.GetInfo(employeeNo)
        Catch ex As Exception
            Throw
        Finally
            dt = Nothing
        End Try
    End Function
    ''' <summary>
    ''' 社員IDで社員情報を取得します
    ''' </summary>
    ''' <param name="employeeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEmployeeInfo(ByVal employeeID As Decimal) As DataRow

        ' Looks up by internal employee ID instead of employee number, as used when a stored
        ' record is displayed.
        Dim dt As dtEmployeeB = Nothing

        Try
            dt = New dtEmployeeB
            ' The table is checked for rows before indexing, so an unknown ID yields Nothing
            ' instead of an index error.
            If 0 < dt.GetInfo(employeeID).Rows.Count Then
                Return dt.GetInfo(employeeID).Rows(0)
            End If
            Return Nothing
        Catch ex As Exception
            Throw
        Finally
            dt = Nothing
        End Try
    End Function
    ''' <summary>
    ''' 申請社員情報を取得しセットする
    ''' </summary>
    ''' <param name="employeeNo"></param>
    ''' <remarks></remarks>
    Private Sub SetApplicationInfo(ByVal employeeNo As String)

        Dim dr As DataRow
        Try
            ' Looking up by the number typed in the box fills the hidden ID used later for saving
            ' and validation.
            dr = GetEmployeeInfo(employeeNo)
            If dr IsNot Nothing Then
                lblApplicationID.Text = dr.Item("EmployeeID").ToString
                ' The name is shown as family name, a full-width space, then first name.
                lblApplicationName.Text = String.Format("{0}　{1}", dr.Item("FamilyName"), dr.Item("FirstName"))
            Else
                ' Clearing the ID on a failed lookup is what lets CheckBeforeEntry report
                ' "申請社員が存在しません".
                lblApplicationID.Text = String.Empty
                lblApplicationName.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 対象社員情報を取得しセットする
    ''' </summary>
    ''' <param name="employeeNo"></param>
    ''' <remarks></remarks>
    Private Sub SetTransferInfo(ByVal employeeNo As String)

        Dim dr As DataRow = Nothing
        Try
            ' Same lookup as the applicant version, but it writes the transfer-target labels.
            dr = GetEmployeeInfo(employeeNo)
            If dr IsNot Nothing Then
                lblTransferID.Text = CType(dr.Item("EmployeeID"), String)
                lblTransferName.Text = String.Format("{0}　{1}", dr.Item("FamilyName"), dr.Item("FirstName"))
            Else
                ' An empty ID here makes CheckBeforeEntry reject the save and stops the
                ' transfer-from refresh, which requires a numeric ID.
                lblTransferID.Text = String.Empty
                lblTransferName.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 申請社員情報を取得しセットする
    ''' </summary>
    ''' <param name="employeeID"></param>
    ''' <remarks></remarks>
    Private Sub SetApplicationInfo(ByVal employeeID As Decimal)

        Dim dr As DataRow
        Try
            ' Used when showing a stored record: the number box is refilled from the ID, the
            ' reverse of the string overload.
            dr = GetEmployeeInfo(employeeID)
            If dr IsNot Nothing Then
                txtApplicationNo.Text = dr.Item("EmployeeNO").ToString
                lblApplicationID.Text = dr.Item("EmployeeID").ToString
                lblApplicationName.Text = String.Format("{0}　{1}", dr.Item("FamilyName"), dr.Item("FirstName"))
            Else
                ' If the stored applicant no longer exists, all three applicant fields are
                ' blanked.
                txtApplicationNo.Text = String.Empty
                lblApplicationID.Text = String.Empty
                lblApplicationName.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 対象社員情報を取得しセットする
    ''' </summary>
    ''' <param name="employeeID"></param>
    ''' <remarks></remarks>
    Private Sub SetTransferInfo(ByVal employeeID As Decimal)

        Dim dr As DataRow = Nothing
        Try
            ' The Decimal overload also writes txtTransferNo, keeping the typed number consistent
            ' with the record's target ID.
            dr = GetEmployeeInfo(employeeID)
            If dr IsNot Nothing Then
                txtTransferNo.Text = CType(dr.Item("EmployeeNO"), String)
                lblTransferID.Text = CType(dr.Item("EmployeeID"), String)
                lblTransferName.Text = String.Format("{0}　{1}", dr.Item("FamilyName"), dr.Item("FirstName"))
            Else
                ' A missing employee blanks the number, ID and name together.
                txtTransferNo.Text = String.Empty
                lblTransferID.Text = String.Empty
                lblTransferName.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 異動元情報を取得しセットする
    ''' </summary>
    ''' <param name="transferID">対象社員ID</param>
    ''' <param name="transferApplicationDate">申請年月日</param>
    ''' <remarks></remarks>
    Private Sub SetTransferFromInfo(ByVal transferID As Decimal, _
                                  ByVal transferApplicationDate As String)

        ' The business object and the result table are released in Finally whether or not the
        ' query succeeds.
        Dim business As dtTransferApplicationB = Nothing
        Dim transferFromData As DataTable = Nothing
        Dim sect As StringBuilder = Nothing

        Try
            business = New dtTransferApplicationB
            ' The date is stripped of slashes again, so callers may pass either "yyyy/MM/dd" or
            ' "yyyyMMdd".
            transferFromData = business.GetTransferFromData(transferID, transferApplicationDate.Replace("/", String.Empty))

            ' Only the first row is shown; with no row both transfer-from labels are blanked.
            If 0 < transferFromData.Rows.Count Then
                sect = New StringBuilder
                With transferFromData.Rows(0)
                    ' The five section levels are joined with no separator, and a DBNull level
                    ' adds nothing, e.g. levels "A", "B" and three nulls give "AB".
                    sect.Append(.Item("SectionName1"))
                    sect.Append(.Item("SectionName2"))
                    sect.Append(.Item("SectionName3"))
                    sect.Append(.Item("SectionName4"))
                    sect.Append(.Item("SectionName5"))
                    lblTransferFromSection.Text = sect.ToString
                    lblTransferFromPost.Text = (.Item("PostName")).ToString
                End With
            Else
                lblTransferFromSection.Text = String.Empty
                lblTransferFromPost.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            business = Nothing
            If transferFromData IsNot Nothing Then
                transferFromData.Dispose()
                transferFromData = Nothing
            End If
            sect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 異動先情報を取得しセットする
    ''' </summary>
    ''' <param name="transferID">対象社員ID</param>
    ''' <param name="transferApplicationDate">申請年月日</param>
    ''' <param name="startDate">適用開始日</param>
    ''' <remarks></remarks>
    Private Sub SetTransferToInfo(ByVal transferID As Decimal, _
                                    ByVal transferApplicationDate As String, _
                                    ByVal startDate As String)

        ' Unlike the transfer-from version, this fills editable fields and hidden IDs that are
        ' saved later.
        Dim business As dtTransferApplicationB = Nothing
        Dim transferToData As DataTable = Nothing
        Dim sect As StringBuilder = Nothing

        Try
            business = New dtTransferApplicationB
            ' The dates are passed as given; AcquisitionDisplay supplies them in the stored
            ' yyyyMMdd form.
            transferToData = business.GetTransferToData(transferID, transferApplicationDate, startDate)

            If 0 < transferToData.Rows.Count Then
                sect = New StringBuilder
                With transferToData.Rows(0)
                    ' The joined section name is built the same way CheckBeforeEntry builds its
                    ' comparison value, so an unchanged section compares as equal.
                    sect.Append(.Item("SectionName1"))
                    sect.Append(.Item("SectionName2"))
                    sect.Append(.Item("SectionName3"))
                    sect.Append(.Item("SectionName4"))
                    sect.Append(.Item("SectionName5"))
                    txtTransferToSection.Text = sect.ToString
                    txtTransferToPost.Text = (.Item("PostName")).ToString
                    ' The hidden IDs are filled from the same row as the names, so a save writes
                    ' back the section and post shown.
                    lblSectionId.Text = (.Item("SectionID")).ToString
                    lblPostId.Text = (.Item("PostID")).ToString
                End With
            Else
                ' With no row, both names and IDs are cleared, which CheckBeforeEntry then catches
                ' as missing input.
                txtTransferToSection.Text = String.Empty
                txtTransferToPost.Text = String.Empty
                lblSectionId.Text = String.Empty
                lblPostId.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        Finally
            business = Nothing
            If transferToData IsNot Nothing Then
                transferToData.Dispose()
                transferToData = Nothing
            End If
            sect = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' ヒントにテキストを追加する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplicationNo.Enter, txtTransferNo.Enter, txtApplicationBeginningDay.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, btnEsc.Enter, txtTransferApplicationDate.Enter, txtTransferToPost.Enter, txtTransferToSection.Enter, btnPostSearch.Enter, btnSectionSearch.Enter
        ' Shows the focused control's tooltip in the status strip; controls given no hint by
        ' SetToolTip show an empty string.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' ツールヒント設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()

        Try
            ' An empty owner title means the form was opened without an owner screen title, so Esc
            ' is described as returning to the menu.
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
            Me.ttipDescription.SetToolTip(Me.btnF2, "データをコピーして新規作成します")
            Me.ttipDescription.SetToolTip(Me.btnF3, "データをクリアして新規作成します")
            ' F4 and F10 get a full-width space as their hint, so the status strip shows a blank
            ' for them.
            Me.ttipDescription.SetToolTip(Me.btnF4, "　")
            Me.ttipDescription.SetToolTip(Me.btnF5, "社員データを検索します")
            Me.ttipDescription.SetToolTip(Me.btnF6, "前のレコードに移動します")
            Me.ttipDescription.SetToolTip(Me.btnF7, "次のレコードに移動します")
            Me.ttipDescription.SetToolTip(Me.btnF8, "データを削除します")
            Me.ttipDescription.SetToolTip(Me.btnF9, "入力データをクリアします")
            Me.ttipDescription.SetToolTip(Me.btnF10, "　")
            ' F11's hint follows the same owner-title rule as Esc because it also closes the form.
            If Me.OwnerFormTitle = String.Empty Then
                Me.ttipDescription.SetToolTip(Me.btnF11, "入力データを登録し、メニューに戻ります")
            Else
                Me.ttipDescription.SetToolTip(Me.btnF11, String.Format("入力データを登録し、{0}画面に戻ります", Me.OwnerFormTitle))
            End If
            Me.ttipDescription.SetToolTip(Me.btnF12, "入力データを登録します")

            Me.ttipDescription.SetToolTip(Me.btnSectionSearch, "部署を検索します")
            Me.ttipDescription.SetToolTip(Me.btnPostSearch, "役職を検索します")

            ' Field hints take their captions from the title labels, so renaming a label caption
            ' changes the hint text too.
            Me.ttipDescription.SetToolTip(Me.txtTransferApplicationDate, String.Format("必須項目です。{0}は""yyyy/MM/dd""形式で入力してください", Me.lblTransferApplicationDateTitle.Text))
            Me.ttipDescription.SetToolTip(Me.txtApplicationNo, String.Format("必須項目です。{0}は{1}文字以下で入力してください", Me.lblApplicationTitle.Text, 10))
            Me.ttipDescription.SetToolTip(Me.txtTransferNo, String.Format("必須項目です。{0}は{1}文字以下で入力してください", Me.lblTransferTitle.Text, 10))
            ' Fix(100.0) and Fix(20.0) only supply the whole numbers 100 and 20 shown in the hint
            ' text.
            Me.ttipDescription.SetToolTip(Me.txtTransferToSection, String.Format("必須項目です。{0} {1}は{2}文字以下で入力してください", Me.lblTransferToTitle.Text, Me.lblTransferToSectionTitle.Text, Fix(100.0)))
            Me.ttipDescription.SetToolTip(Me.txtTransferToPost, String.Format("必須項目です。{0} {1}は{2}文字以下で入力してください", Me.lblTransferToTitle.Text, Me.lblTransferToPostTitle.Text, Fix(20.0)))
            Me.ttipDescription.SetToolTip(Me.txtApplicationBeginningDay, String.Format("必須項目です。{0}は""yyyy/MM/dd""形式で入力してください", Me.lblApplicationBeginningDayTitle.Text))
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' 一番新しい異動情報を表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveLastTransferData()
        ' Shows the record with the largest application ID, or starts a new one when none exists;
        ' used on load and after each save.
        Dim business As dtTransferApplicationB = Nothing
        Dim maxTransferApplicationID As Decimal
        Dim lastTransferData As DataTable = Nothing

        Try
            'クリア
            ClearFormView()

            business = New dtTransferApplicationB()

            '異動申請IDの最大値を取得
            maxTransferApplicationID = business.GetMaxTransferApplicationID()
            ' A maximum of 0 or less is treated as an empty table, and a new record is started
            ' instead.
            If 0 < maxTransferApplicationID Then
                '有る場合は最新のデータを取得　
                lastTransferData = business.GetLastTransferData(maxTransferApplicationID)

                '取得したデータを画面にセット
                AcquisitionDisplay(lastTransferData.Rows(0))
                '編集モードを更新にセット
                SetEditMode(DataRowState.Modified)
                m_transferData = lastTransferData
                Me.lblEditMode.Text = m_editMode.ToString
            Else
                ' False skips a second clear, since ClearFormView already ran above.
                MoveNewTransferData(False)
            End If

        Catch ex As Exception
            Throw

        Finally
            If lastTransferData IsNot Nothing Then
                lastTransferData.Dispose()
                lastTransferData = Nothing
            End If
            business = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' 新規に異動情報の表示を行う
    ''' </summary>
    ''' <param name="isFormClear">クリアするか否か</param>
    ''' <remarks></remarks>
    Private Sub MoveNewTransferData(ByVal isFormClear As Boolean)

        ' Builds a new record in the controls and switches to Added mode; isFormClear decides
        ' whether entered values are kept (copy) or wiped.
        Dim business As dtTransferApplicationB = Nothing
        Dim nextDr As DataRow
        Dim maxTransferApplicationID As Decimal
        Dim emptyTransferData As DataTable = Nothing

        Try
            If isFormClear Then
                'クリア処理をここで行う
                ClearFormView()
            End If
            business = New dtTransferApplicationB()
            ' The maximum ID is read every time, so the proposed ID reflects records saved by
            ' others since the form loaded.
            maxTransferApplicationID = business.GetMaxTransferApplicationID()

            '空のデータテーブルを作成
            emptyTransferData = business.GetEmptyTransferData()
            '空の行を作成してテーブルに挿入
            nextDr = emptyTransferData.NewRow()
            With nextDr
                ' The new ID is the current maximum plus one, e.g. a maximum of 41 gives 42, and a
                ' maximum of 0 gives 1.
                .Item("TransferApplicationID") = maxTransferApplicationID + 1
                .Item("TransferDecisionClass") = String.Empty
                ' RowState is a column in the table, not the DataRow state; GetTransferInfo later
                ' overwrites it with the mode name before saving.
                .Item("RowState") = DataRowState.Added.ToString
            End With
            emptyTransferData.Rows.Add(nextDr)

            '単項目セット
            lblTransferApplicationID.Text = nextDr.Item("TransferApplicationID").ToString
            ' The application date defaults to today in the same yyyy/MM/dd form the hint asks
            ' for.
            txtTransferApplicationDate.Text = Now.Date.ToString("yyyy/MM/dd")
            txtApplicationNo.Focus()
            ' A new record is always editable until a decision class is recorded for it.
            m_editFlg = True
            lblTransferDecisionMode.Text = "申請中"
            ' A new record shows green "申請中", unlike loaded records, which show blue "審査中" or red
            ' "審査完了".
            lblTransferDecisionMode.BackColor = Color.Green

            '編集モードを新規にセット
            SetEditMode(DataRowState.Added)
            ' m_transferData takes this table so GetTransferInfo has the column layout to build
            ' the saved row from.
            m_transferData = emptyTransferData
            Me.lblEditMode.Text = m_editMode.ToString

        Catch ex As Exception
            Throw

        Finally
            If emptyTransferData IsNot Nothing Then
                emptyTransferData.Dispose()
                emptyTransferData = Nothing
            End If
            business = Nothing
            nextDr = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' 前の異動情報を表示する
    ''' </summary>
    ''' <param name="transferApplicationID">異動申請ID</param>
    ''' <returns>成否フラグ</returns>
    ''' <remarks></remarks>
    Private Function MovePreviousTransferData(ByVal transferApplicationID As Decimal) As Boolean
        Dim result As Boolean
        Dim business As dtTransferApplicationB = Nothing
        Dim previousTransferData As DataTable = Nothing

        ' Stays False unless a row is found and displayed, which callers use to pick a fallback.
        result = False

        Try
            '引数idが1より大きい場合
            If 1 < transferApplicationID Then

                business = New dtTransferApplicationB()
                ' The current ID is the anchor; the business layer returns the record before it.
                previousTransferData = business.GetPreviousTransferData(transferApplicationID)

                If 0 < previousTransferData.Rows.Count Then

                    '取得したデータを画面にセット
                    AcquisitionDisplay(previousTransferData.Rows(0))
                    '編集モードを更新にセット
                    SetEditMode(DataRowState.Modified)
                    ' The loaded table becomes the current record source, and the form stays in
                    ' Modified mode.
                    m_transferData = previousTransferData
                    Me.lblEditMode.Text = m_editMode.ToString
                    result = True
                End If
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If previousTransferData IsNot Nothing Then
                previousTransferData.Dispose()
                previousTransferData = Nothing
            End If
            business = Nothing

        End Try
    End Function

    ''' <summary>
    ''' 次の異動情報を表示する
    ''' </summary>
    ''' <param name="transferApplicationID">異動申請ID</param>
    ''' <returns>成否フラグ</returns>
    ''' <remarks></remarks>
    Private Function MoveNextTransferData(ByVal transferApplicationID As Decimal) As Boolean
        Dim result As Boolean
        Dim business As dtTransferApplicationB = Nothing
        Dim nextTransferData As DataTable = Nothing

        result = False

        Try
            ' Forward navigation only runs from a loaded record; from a new unsaved record it
            ' returns False without querying.
            If Me.m_editMode = DataRowState.Modified Then

                business = New dtTransferApplicationB()
                ' The current ID is the anchor; the business layer returns the record after it.
                nextTransferData = business.GetNextTransferData(transferApplicationID)

                If 0 < nextTransferData.Rows.Count Then
                    '取得したデータを画面にセット
                    AcquisitionDisplay(nextTransferData.Rows(0))
                    '編集モードを更新にセット
                    SetEditMode(DataRowState.Modified)
                    ' As with the previous record, the fetched table becomes the current record
                    ' source.
                    m_transferData = nextTransferData
                    Me.lblEditMode.Text = m_editMode.ToString
                    result = True
                End If
            End If

            Return result

        Catch ex As Exception
            Throw

        Finally
            If nextTransferData IsNot Nothing Then
                nextTransferData.Dispose()
                nextTransferData = Nothing
            End If
            business = Nothing

        End Try

    End Function

    ''' <summary>
    ''' DBから取得した値をテキストボックスにセットする
    ''' </summary>
    ''' <param name="dr">データロウ</param>
    ''' <remarks></remarks>
    Private Sub AcquisitionDisplay(ByVal dr As DataRow)

        Try
            ' Every column is read before any control changes, so a missing or null field throws
            ' before the form is half-filled.
            Dim transferApplicationID As Decimal = CType(dr("TransferApplicationID"), Decimal)
            Dim transferApplicationDate As String = dr("TransferApplicationDate").ToString
            Dim applicationID As Decimal = CType(dr("ApplicationID"), Decimal)
            Dim transferID As Decimal = CType(dr("TransferID"), Decimal)
            Dim startDate As String = dr("StartDate").ToString
            Dim transferDecisionClass As String = dr("TransferDecisionClass").ToString

            ' Stored dates are yyyyMMdd; ConvertDate turns them into the yyyy/MM/dd form used in
            ' the text boxes.
            txtTransferApplicationDate.Text = ConvertUtility.ConvertDate(transferApplicationDate, "yyyyMMdd", "yyyy/MM/dd")
            lblTransferApplicationID.Text = transferApplicationID.ToString
            txtApplicationBeginningDay.Text = ConvertUtility.ConvertDate(startDate, "yyyyMMdd", "yyyy/MM/dd")

            ' The employee lookups run before the section and post lookups, which take the IDs
            ' read from the row.
            SetApplicationInfo(applicationID)
            SetTransferInfo(transferID)

            ' Transfer-from info is the section and post in force at the application date;
            ' transfer-to info uses the start date as well.
            SetTransferFromInfo(transferID, transferApplicationDate)
            SetTransferToInfo(transferID, transferApplicationDate, startDate)

            ' An empty decision class means the review is still open, so the record may be saved
            ' or deleted; any other value locks it, e.g. a non-empty class gives red "審査完了".
            m_editFlg = (transferDecisionClass = String.Empty)
            If m_editFlg Then
                Me.lblTransferDecisionMode.Text = "審査中"
                Me.lblTransferDecisionMode.BackColor = Color.Blue
            Else
                Me.lblTransferDecisionMode.Text = "審査完了"
                Me.lblTransferDecisionMode.BackColor = Color.Red
            End If
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' 編集モードをセットする
    ''' </summary>
    ''' <param name="editMode">編集モード</param>
    ''' <remarks></remarks>
    Private Sub SetEditMode(ByVal editMode As DataRowState)

        ' The mode is stored before the display changes so the handlers that read m_editMode see
        ' the new value.
        m_editMode = editMode

        ' Only Added and Modified change the title label; any other state leaves its previous
        ' look.
        Select Case m_editMode
            Case DataRowState.Added
                Me.lblEditModeTitle.BackColor = Color.Blue
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "新規"
            Case DataRowState.Modified
                Me.lblEditModeTitle.BackColor = Color.Orange
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "更新"
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' 現在表示している異動情報を削除する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteTransferData()
        Dim result As Boolean
        Dim transferApplicationID As Decimal
        Dim business As dtTransferApplicationB = Nothing

        Try
            ' A non-numeric ID label throws here, before anything is deleted.
            transferApplicationID = CType(Me.lblTransferApplicationID.Text, Decimal)

            ' 削除
            business = New dtTransferApplicationB
            ' The record is deleted first; the display moves only after the delete succeeds.
            business.DeleteTransferData(transferApplicationID)

            ' 次のデータを表示
            result = MoveNextTransferData(transferApplicationID)
            If result = False Then
                ' 前のデータを表示
                result = MovePreviousTransferData(transferApplicationID)
                If result = False Then
                    ' 新規データの表示
                    MoveNewTransferData(True)
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            business = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 現在表示している異動情報を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateTransferData()
        Dim business As dtTransferApplicationB = Nothing

        Try
            ' Copies the controls into m_transferData so Excute receives the edited values, not
            ' the values as they were loaded.
            GetTransferInfo()
            business = New dtTransferApplicationB()
            ' The table's RowState column carries "Added" or "Modified", telling Excute whether
            ' this is a new or an existing record.
            business.Excute(m_transferData)
            ' After saving, the newest record is shown, which for an update of an older record
            ' means moving away from it.
            MoveLastTransferData()
        Catch ex As Exception
            Throw
        Finally
            business = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 画面入力を異動情報に反映する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetTransferInfo()

        Dim nextDr As DataRow
        Dim cnt As Integer = 0

        Try
            'データを行を１行作成
            nextDr = m_transferData.NewRow()

            With nextDr
                ' Label and text box values are assigned as strings; the table's column types
                ' decide how they are converted.
                .Item("TransferApplicationID") = Me.lblTransferApplicationID.Text
                ' Slashes are removed so dates are stored in yyyyMMdd form, matching what
                ' AcquisitionDisplay expects when reading them back.
                .Item("TransferApplicationDate") = Me.txtTransferApplicationDate.Text.Replace("/", String.Empty)
                .Item("ApplicationID") = Me.lblApplicationID.Text
                .Item("TransferID") = Me.lblTransferID.Text
                ' The hidden IDs from lookups or searches are saved, not the displayed section and
                ' post names.
                .Item("SectionID") = Me.lblSectionId.Text
                .Item("PostID") = Me.lblPostId.Text
                .Item("StartDate") = Me.txtApplicationBeginningDay.Text.Replace("/", String.Empty)
                ' The decision class is always reset to empty, so a saved record is left with its
                ' review open.
                .Item("TransferDecisionClass") = String.Empty
                ' DataRowState.ToString gives the member name, e.g. "Added" or "Modified".
                .Item("RowState") = m_editMode.ToString
            End With

            'テーブルをクリアして、１行追加する
            m_transferData.Rows.Clear()
            m_transferData.Rows.Add(nextDr)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeEntry()
        Dim checker As CheckLibrary = Nothing
        Dim transferID As Decimal
        Dim startDate As String
        Dim section As String
        Dim sectionStartDate As String
        Dim post As String
        Dim postStartDate As String
        Dim sectionBusiness As dtSectionHistoryB
        Dim postBusiness As dtPostHistoryB
        Dim dr As DataRow
        Try
            ' The checker receives the tooltip component; the checks run in order and processing
            ' stops at the first that fails.
            checker = New CheckLibrary(Me.ttipDescription)

            ''必須入力チェック、桁数チェック、日付チェック
            checker.CheckNotInput(Me.txtTransferApplicationDate)
            checker.CheckLengthExceeds(Me.txtTransferApplicationDate, 10)
            ' The date checks take the title label text so that messages name the field.
            checker.CheckNotDate(Me.txtTransferApplicationDate, Me.lblTransferApplicationDateTitle.Text)
            checker.CheckNotInput(Me.txtApplicationNo)
            checker.CheckLengthExceeds(Me.txtApplicationNo, 10)
            checker.CheckNotInput(Me.txtTransferNo)
            checker.CheckLengthExceeds(Me.txtTransferNo, 10)
            checker.CheckNotInput(Me.txtTransferToSection)
            checker.CheckNotInput(Me.txtTransferToPost)
            checker.CheckNotInput(Me.txtApplicationBeginningDay)
            checker.CheckLengthExceeds(Me.txtApplicationBeginningDay, 10)
            checker.CheckNotDate(Me.txtApplicationBeginningDay, Me.lblApplicationBeginningDayTitle.Text)
            ' An empty hidden ID means the typed applicant number did not resolve to an employee.
            If Me.lblApplicationID.Text = String.Empty Then
                Throw New InputItemCheckException(Me.txtApplicationNo, "申請社員が存在しません")
            End If
            ' Same rule for the transfer target, whose ID is also needed for the history checks
            ' below.
            If Me.lblTransferID.Text = String.Empty Then
                Throw New InputItemCheckException(Me.txtTransferNo, "対象社員が存在しません")
            End If

            '配属-最新の異動先部署を取得
            transferID = CType(Me.lblTransferID.Text, Decimal)
            ' The start date, in yyyyMMdd. The string comparisons below order correctly only when
            ' both sides are eight-digit yyyyMMdd values.
            startDate = Me.txtApplicationBeginningDay.Text.Replace("/", String.Empty)
            sectionBusiness = New dtSectionHistoryB
            ' Finds the employee's latest section history row; with no history the section check
            ' is skipped.
            dr = sectionBusiness.GetLastInfo(transferID)
            If dr IsNot Nothing Then
                ' Joined without separators, the same way SetTransferToInfo builds the section
                ' text, so an unchanged section compares as equal.
                section = String.Format("{0}{1}{2}{3}{4}", dr.Item("SectionName1"), dr.Item("SectionName2"), dr.Item("SectionName3"), _
                                        dr.Item("SectionName4"), dr.Item("SectionName5"))

                sectionStartDate = dr.Item("StartDate").ToString
                ' A changed section is rejected when its start date is on or before the latest
                ' section's start date; an unchanged section passes whatever the date.
                If (Me.txtTransferToSection.Text <> section AndAlso startDate <= sectionStartDate) Then
                    ' The exception carries Nothing instead of a control, since the failure comes
                    ' from the combination of fields rather than one box.
                    Throw New InputItemCheckException(Nothing, "過去の異動申請は登録できません")
                End If
            End If

            '配属-最新の異動先役職を取得
            postBusiness = New dtPostHistoryB
            ' The post check mirrors the section check, comparing the post name text only.
            dr = postBusiness.GetLastInfo(transferID)
            If dr IsNot Nothing Then
                post = (dr.Item("PostName")).ToString
                postStartDate = (dr.Item("StartDate")).ToString
                ' A changed post needs a start date later than the latest post history's start
                ' date.
                If (Me.txtTransferToPost.Text <> post AndAlso startDate <= postStartDate) Then
                    Throw New InputItemCheckException(Nothing, "過去の異動申請は登録できません")
                End If
            End If
        Catch ex As InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If checker IsNot Nothing Then
                checker.Dispose()
                checker = Nothing
            End If
            sectionBusiness = Nothing
            postBusiness = Nothing
            dr = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' フォームビューのクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearFormView()

        ' Only entry fields, looked-up names and hidden section and post IDs are cleared; the
        ' employee ID labels, record ID and mode labels keep their values until a record is loaded
        ' or started.
        Me.txtTransferApplicationDate.Clear()
        Me.txtApplicationNo.Clear()
        Me.txtTransferNo.Clear()
        Me.txtTransferToSection.Clear()
        Me.txtTransferToPost.Clear()
        Me.txtApplicationBeginningDay.Clear()
        Me.lblApplicationName.Text = String.Empty
        Me.lblTransferName.Text = String.Empty
        Me.lblTransferFromSection.Text = String.Empty
        Me.lblTransferFromPost.Text = String.Empty
        Me.lblSectionId.Text = String.Empty
        Me.lblPostId.Text = String.Empty

    End Sub
#End Region

End Class
