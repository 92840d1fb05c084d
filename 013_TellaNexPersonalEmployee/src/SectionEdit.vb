' Edits section master records one at a time on a Windows form. Load shows the last record, and
' the function keys step to the previous or next record, start a new record by copying or clearing
' the fields, delete after reference checks, and save. Each load or move fetches a one-row
' DataTable through mtSectionB, puts it into the controls through AcquisitionDisplay, and keeps it
' in m_sectionData, while SetEditMode records whether the row is Added or Modified. Saving runs
' CheckBeforeEntry, rebuilds m_sectionData from the controls in GetSectionInfo, passes it to
' Excute with the mode text in a RowState column, and then reloads the saved record. The search
' buttons and F1 hide this form while a child dialog runs, and the form is shown again afterwards
' on both the normal and the error path.
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Utility
Imports TellaNex.Common.Exceptions


''' <summary>
''' The edit mode starts at the enum's default value and becomes Added or Modified only once Load
''' has shown a record, so every handler that tests the mode depends on MoveLastSectionData having
''' run.
''' </summary>
Public Class SectionEdit
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    ''' <summary>
    ''' データの編集モード
    ''' </summary>
    Private m_editMode As DataRowState
    ''' <summary>
    ''' Holds the table for the record on screen. Each move replaces it, and GetSectionInfo
    ''' overwrites its single row with the control values just before saving. CheckBeforeEntry reads
    ''' row 0 as the values last loaded, so the table must not be rebuilt between loading and the
    ''' duplicate check.
    ''' </summary>
    Private m_sectionData As DataTable

#Region "フォーム定型"
#Region "ファンクションボタン"

    ''' <summary>
    ''' F1ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks>
    ''' 要望入力画面に移行します
    ''' </remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.Click

        ' The stored login info is encrypted again before it is handed to the child form, which
        ' matches the constructors: they decrypt the string they receive.
        Try
            '------------------------------------------------------------
            '要望入力画面に移行
            '------------------------------------------------------------
            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(Me.m_loginInfo)

            ' Hiding first leaves only the request dialog visible. The Finally block shows this
            ' form again whether the dialog closes normally or an exception is raised.
            Me.Hide()
            Using form As New RequestInput(loginInfo, Me.FormTitle)
                form.ShowDialog()
            End Using

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            '------------------------------------------------------------
            '画面を表示
            '------------------------------------------------------------
            Me.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' F2ボタンクリック時の処理を行います
    '''  </summary>
    ''' <remarks>
    ''' ボタンを連打した使用を想定して"btnF2.Enabled = False"は不要と考えられる
    ''' </remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF2.Click

        Try
            ' Only an existing record that is on screen can be copied, so the key does nothing in
            ' Added mode. Passing False keeps the text boxes and ID labels. The new row therefore
            ' starts with the current record's names and both responsible IDs, but it gets a fresh
            ' SectionID equal to the current maximum plus one.
            If (Me.m_editMode = DataRowState.Modified) Then

                '------------------------------------------------------------
                '編集モードが更新の場合、現在のデータをコピーした新規データに
                '書き換えます
                '------------------------------------------------------------
                Me.MoveNewSectionData(False)

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try


    End Sub

    ''' <summary>
    ''' F3ボタンクリック時の処理を行います
    '''  </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF3.Click

        Try
            ' Passing True clears every input before the new row is built, so the row gets empty
            ' names and DBNull for MainID and SubID. As with F2, nothing happens while the form is
            ' already in Added mode.
            If (Me.m_editMode = DataRowState.Modified) Then

                '------------------------------------------------------------
                '編集モードが更新の場合、新規データに書き換えます
                '------------------------------------------------------------
                Me.MoveNewSectionData(True)

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' F6ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF6.Click

        Dim result As Boolean = False

        Try
            Dim currentID As Decimal
            ' CType on the label text raises an exception when the label is empty or not numeric.
            ' The Catch below then shows the message instead of moving.
            currentID = CType(Me.lblSectionID.Text, Decimal)

            '------------------------------------------------------------
            '現在のIDから前のレコードへ移動
            '------------------------------------------------------------
            '------------------------------------------------------------
            result = Me.MovePreviousSectionData(currentID)
            ' A False result means nothing moved, either because the ID is 1 or less or because no
            ' earlier row exists. The current record, the mode and m_sectionData stay as they
            ' were.
            If result = False Then
                Const moveResultMessage As String = ""
                If moveResultMessage <> String.Empty Then
                    Me.ShowExclamationMessage(moveResultMessage, Me.FormTitle, 100)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
    ''' <summary>
    ''' F7ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF7.Click

        Dim result As Boolean = False

        Try
            Dim currentID As Decimal
            ' Unlike F6, this move is also refused in Added mode, because MoveNextSectionData
            ' queries only when the mode is Modified.
            currentID = CType(Me.lblSectionID.Text, Decimal)

            '------------------------------------------------------------
            '現在のIDから次のレコードへ移動
            '------------------------------------------------------------
            '------------------------------------------------------------
            result = Me.MoveNextSectionData(currentID)
            ' A False result leaves the current record on screen, for example when the last record
            ' is already shown.
            If result = False Then
                Const moveResultMessage As String = ""
                If moveResultMessage <> String.Empty Then
                    Me.ShowExclamationMessage(moveResultMessage, Me.FormTitle, 100)
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' F8ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks>
    ''' 編集モードが新規以外の場合は論理削除を行います
    ''' </remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF8.Click

        Dim result As DialogResult = Windows.Forms.DialogResult.OK

        Try
            ' Deletion applies only to a stored record. In Added mode the unsaved row is never
            ' sent for deletion and the key does nothing.
            If (Me.m_editMode <> DataRowState.Added) Then

                Const deleteQuestionMessage As String = "削除しますか？"
                If deleteQuestionMessage <> String.Empty Then
                    ' The question text is not empty, so confirmation is always asked. Any answer
                    ' other than OK leaves result unequal to OK and skips the delete.
                    result = ShowQuestionMessage(deleteQuestionMessage, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
                End If

                ' CheckBeforeDelete throws when the section is still referenced. That exception
                ' skips DeleteSectionData and is shown by the Catch below, so these two calls must
                ' stay in this order.
                If (result = Windows.Forms.DialogResult.OK) Then

                    '------------------------------------------------------------
                    '削除前チェック
                    '------------------------------------------------------------
                    Me.CheckBeforeDelete()

                    '------------------------------------------------------------
                    '削除を行います
                    '------------------------------------------------------------
                    Me.DeleteSectionData()

                    '------------------------------------------------------------
                    '完了メッセージ
                    '------------------------------------------------------------
                    Const sucessMessage As String = ""
                    If sucessMessage <> String.Empty Then
                        Me.ShowInformationMessage(sucessMessage, Me.FormTitle, 100)
                    End If

                End If
            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            result = Windows.Forms.DialogResult.None

        End Try

    End Sub
    ''' <summary>
    ''' F9ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF9.Click

        ' Clearing empties only the inputs. The edit mode, the SectionID label and m_sectionData
        ' still describe the current record, so a save afterwards targets the same ID and mode
        ' with whatever is typed next.
        Try
            '------------------------------------------------------------
            '画面クリア
            '------------------------------------------------------------
            Me.ClearFormView()

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
    ''' <summary>
    ''' F11ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks>
    ''' 編集モードが新規の場合は登録、更新の場合は編集を行います
    ''' </remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF11.Click

        Dim result As DialogResult = Windows.Forms.DialogResult.OK

        Try
            Const entryQuestionMessage As String = ""
            If entryQuestionMessage <> String.Empty Then
                result = ShowQuestionMessage(entryQuestionMessage, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' Validation and the database write both happen before the close. An exception from
            ' either jumps to the Catch, so the form stays open and the input is kept.
            If (result = Windows.Forms.DialogResult.OK) Then

                '------------------------------------------------------------
                '登録前チェック
                '------------------------------------------------------------
                Me.CheckBeforeEntry()

                '------------------------------------------------------------
                '編集内容の登録を行います
                '------------------------------------------------------------
                Me.UpdateTransferData()

                '------------------------------------------------------------
                '完了メッセージ
                '------------------------------------------------------------
                Const sucessMessage As String = "完了しました"
                If sucessMessage <> String.Empty Then
                    Me.ShowInformationMessage(sucessMessage, Me.FormTitle, 100)
                End If

                '------------------------------------------------------------
                '画面を閉じます
                '------------------------------------------------------------
                Me.Close()

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            result = Windows.Forms.DialogResult.None

        End Try


    End Sub
    ''' <summary>
    ''' F12ボタンクリック時の処理を行います
    ''' </summary>
    ''' <remarks>
    ''' 編集モードが新規の場合は登録、更新の場合は編集を行います
    ''' </remarks>   
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub btnF12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF12.Click

        Dim result As DialogResult = Windows.Forms.DialogResult.OK

        Try
            Const entryQuestionMessage As String = ""
            If entryQuestionMessage <> String.Empty Then
                result = ShowQuestionMessage(entryQuestionMessage, Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' These are the same steps as F11, except that the form stays open. UpdateTransferData
            ' ends by reloading the saved record, so after a new record is saved the form shows it
            ' in Modified mode.
            If (result = Windows.Forms.DialogResult.OK) Then

                '------------------------------------------------------------
                '登録前チェック
                '------------------------------------------------------------
                Me.CheckBeforeEntry()

                '------------------------------------------------------------
                '編集内容の登録を行います
                '------------------------------------------------------------
                Me.UpdateTransferData()

                '------------------------------------------------------------
                '完了メッセージ
                '------------------------------------------------------------
                Const sucessMessage As String = "完了しました"
                If sucessMessage <> String.Empty Then
                    Me.ShowInformationMessage(sucessMessage, Me.FormTitle, 100)
                End If

            End If

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            result = Windows.Forms.DialogResult.None

        End Try
    End Sub

    ''' <summary>
    ''' Enterイベントの際にToolTipの内容をステータスバーに連動させます
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles _
        btnMainSearch.Enter, _
        btnSubSearch.Enter, _
        btnEsc.Enter, _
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
        txtSectionName1.Enter, _
        txtSectionName2.Enter, _
        txtSectionName3.Enter, _
        txtSectionName4.Enter, _
        txtSectionName5.Enter, _
        txtMainName.Enter, _
        txtSubName.Enter

        '------------------------------------------------------------
        'コントロールの入力内容を本体画面のステータスバーに連動
        '------------------------------------------------------------
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))


    End Sub
#End Region

    ''' <summary>
    ''' ToolTip配列にメッセージを格納します
    ''' </summary>
    ''' <remarks></remarks>   
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub SetToolTip()

        ' These texts are also what Control_Enter copies into the status bar, so each control set
        ' here shows its text there when it gets focus.
        Try

            'ToolTipにメッセージを格納

            If Me.OwnerFormTitle = String.Empty Then        'メニュー
                ' An empty owner title gives the menu wording. Otherwise the owner's title is put
                ' before "画面に戻ります" through the {0} placeholder.
                Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
            Else                                            '本体
                Me.ttipDescription.SetToolTip(Me.btnEsc, String.Format("{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            Me.ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
            Me.ttipDescription.SetToolTip(btnF2, "データをコピーして新規作成します")
            Me.ttipDescription.SetToolTip(btnF3, "データをクリアして新規作成します")
            Me.ttipDescription.SetToolTip(btnF4, "　")
            Me.ttipDescription.SetToolTip(btnF5, "　")
            ' The F6 and F7 texts describe MovePreviousSectionData and MoveNextSectionData. F7
            ' does nothing in Added mode, although this text does not say so.
            Me.ttipDescription.SetToolTip(btnF6, "前のレコードに移動します")
            Me.ttipDescription.SetToolTip(btnF7, "次のレコードに移動します")
            Me.ttipDescription.SetToolTip(btnF8, "データを削除します")
            Me.ttipDescription.SetToolTip(btnF9, "入力データをクリアします")
            Me.ttipDescription.SetToolTip(btnF10, "　")

            If Me.OwnerFormTitle = String.Empty Then        'メニュー
                Me.ttipDescription.SetToolTip(btnF11, "入力データを登録し、メニューに戻ります")
            Else                                            '本体
                Me.ttipDescription.SetToolTip(btnF11, String.Format("入力データを登録し、{0}画面に戻ります", Me.OwnerFormTitle))
            End If

            Me.ttipDescription.SetToolTip(btnF12, "入力データを登録します")

            '------------------------------------------------------------
            'フォーム固有のTooltip内容
            '------------------------------------------------------------

            Me.ttipDescription.SetToolTip(Me.btnMainSearch, "責任者を検索します")
            Me.ttipDescription.SetToolTip(Me.btnSubSearch, "副責任者を検索します")

            ' The 40-character limit here is only display text. CheckBeforeEntry enforces its own
            ' 40 separately, so the two numbers must be changed together.
            Me.ttipDescription.SetToolTip(Me.txtSectionName1, String.Format("必須項目です。{0}は{1}文字以下で入力してください", Me.lblSectionName1Title.Text, 40))
            Me.ttipDescription.SetToolTip(Me.txtSectionName2, String.Format("{0}は{1}文字以下で入力してください", Me.lblSectionName2Title.Text, 40))
            Me.ttipDescription.SetToolTip(Me.txtSectionName3, String.Format("{0}は{1}文字以下で入力してください", Me.lblsectionName3Title.Text, 40))
            Me.ttipDescription.SetToolTip(Me.txtSectionName4, String.Format("{0}は{1}文字以下で入力してください", Me.lblSectionName4Title.Text, 40))
            Me.ttipDescription.SetToolTip(Me.txtSectionName5, String.Format("{0}は{1}文字以下で入力してください", Me.lblSectionName5Title.Text, 40))
            Me.ttipDescription.SetToolTip(Me.txtMainName, String.Format("必須項目です。{0}は検索ボタンから選択してください", Me.lblMainNameTitle.Text))
            ' The ID labels get the same tooltip as their name boxes, because the IDs are filled
            ' only by the search dialogs.
            Me.ttipDescription.SetToolTip(Me.lblMainID, String.Format("必須項目です。{0}は検索ボタンから選択してください", Me.lblMainNameTitle.Text))
            Me.ttipDescription.SetToolTip(Me.txtSubName, String.Format("必須項目です。{0}は検索ボタンから選択してください", Me.lblSubNameTitle.Text))
            Me.ttipDescription.SetToolTip(Me.lblSubID, String.Format("必須項目です。{0}は検索ボタンから選択してください", Me.lblSubNameTitle.Text))

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' 現在のIDに応じた項目をフォーム上に表示、データソース作成
    ''' </summary>
    ''' <param name="sectionID">移動対象のID番号</param>
    ''' <remarks>
    ''' sectionIDが0以下の場合、新規データの作成のため新規追加を行う。
    ''' </remarks>   
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub MoveNowSectionData(ByVal sectionID As Decimal)

        Dim dao As TellaNex.Business.mtSectionB = Nothing
        Dim dt As DataTable = Nothing

        Try
            ' The form is cleared before loading, so no earlier values survive if the lookup fails
            ' part way.
            Me.ClearFormView()

            ' An ID of 0 or below means there is no stored record to show. For example, 0 starts a
            ' new record numbered maximum plus one and keeps the just-cleared fields.
            If (0 < sectionID) Then

                '------------------------------------------------------------
                '有効なコード、現在のIDの内容を表示
                '------------------------------------------------------------
                dao = New TellaNex.Business.mtSectionB
                dt = dao.GetNowData(sectionID)

                ' GetNowData is expected to return at least one row. An empty table makes Rows(0)
                ' throw, and the exception reaches the caller.
                Me.AcquisitionDisplay(dt.Rows(0))
                ' SetEditMode updates only the title label, so the mode name is written to
                ' lblEditMode separately below.
                Me.SetEditMode(DataRowState.Modified)

                'データソースの更新
                Me.m_sectionData = dt

                Me.lblEditMode.Text = m_editMode.ToString


            Else

                '------------------------------------------------------------
                '0以下のコードのため、新規追加
                '------------------------------------------------------------
                Me.MoveNewSectionData(False)

            End If

        Catch ex As Exception
            Throw

        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dao = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' 最終IDの内容をフォーム上に表示
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub MoveLastSectionData()

        Dim dao As TellaNex.Business.mtSectionB = Nothing

        Dim maxID As Decimal
        Dim dt As DataTable = Nothing

        Try
            Me.ClearFormView()

            dao = New TellaNex.Business.mtSectionB
            ' The highest ID is treated as the last record. A value of 0 or less means there is no
            ' usable record.
            maxID = dao.GetMaxID

            ' For example, a maximum of 0 leads to MoveNewSectionData, which numbers the new row 0
            ' + 1 = 1.
            If (0 < maxID) Then
                '------------------------------------------------------------
                '有効なコード、最終IDの内容を表示
                '------------------------------------------------------------
                dt = dao.GetLastData(maxID)

                ' GetLastData is indexed at row 0, so it must return a row for a positive maximum,
                ' or the exception goes to Load's handler.
                Me.AcquisitionDisplay(dt.Rows(0))
                Me.SetEditMode(DataRowState.Modified)

                'データソースの更新
                Me.m_sectionData = dt

                Me.lblEditMode.Text = m_editMode.ToString

            Else
                '------------------------------------------------------------
                '0以下のコードのため、新規追加
                '------------------------------------------------------------
                Me.MoveNewSectionData(False)


            End If

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dao = Nothing
        End Try


    End Sub


    ''' <summary>
    ''' 新規追加
    ''' </summary>
    ''' <remarks>現在のIDが0以下の場合に行う。一覧から行を追加。</remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub MoveNewSectionData(ByVal isFormClear As Boolean)

        Dim dao As TellaNex.Business.mtSectionB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Dim maxID As Decimal

        Try
            ' Callers pass False from F2, from Load and from ID-based reloads, so the current
            ' field values become the new row's content. They pass True from F3, and after a
            ' delete that finds no neighbour, to start blank.
            If isFormClear Then
                Me.ClearFormView()
            End If

            dao = New TellaNex.Business.mtSectionB
            ' The new ID comes from the current maximum: a maximum of 12 gives SectionID 13.
            ' Nothing is written until a save, so the number is only shown at this point.
            maxID = dao.GetMaxID

            ' GetEmptyData supplies the column layout, including the RowState column that Excute
            ' later receives.
            dt = dao.GetEmptyData()
            dr = dt.NewRow
            With dr
                .Item("SectionID") = maxID + 1
                .Item("SectionName1") = Me.txtSectionName1.Text
                .Item("SectionName2") = Me.txtSectionName2.Text
                .Item("SectionName3") = Me.txtSectionName3.Text
                .Item("SectionName4") = Me.txtSectionName4.Text
                .Item("SectionName5") = Me.txtSectionName5.Text

                ' Empty ID labels become DBNull rather than an empty string, so the row holds no
                ' ID when no responsible person is chosen.
                If String.Empty = Me.lblMainID.Text Then
                    .Item("MainID") = DBNull.Value
                Else
                    .Item("MainID") = Me.lblMainID.Text
                End If

                If String.Empty = Me.lblSubID.Text Then
                    .Item("SubID") = DBNull.Value
                Else
                    .Item("SubID") = Me.lblSubID.Text
                End If

                ' The mode is stored in the row as the text "Added". GetSectionInfo later rewrites
                ' it from m_editMode.
                .Item("RowState") = DataRowState.Added.ToString

                '新規に行追加
                dt.Rows.Add(dr)

                ' Only the ID label changes on screen, because the name boxes already hold what
                ' was copied into the row.
                Me.lblSectionID.Text = .Item("SectionID").ToString

                Me.txtSectionName1.Focus()
            End With


            ' The mode must be Added so that a save sends "Added" to Excute, and so that F2, F3,
            ' F7 and F8 stop acting on this unsaved row.
            Me.SetEditMode(DataRowState.Added)

            'データソースの更新
            Me.m_sectionData = dt

            Me.lblEditMode.Text = m_editMode.ToString

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dao = Nothing
            dr = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 前のレコードに移動
    ''' </summary>
    ''' <param name="sectionID">移動したい現在のコード</param>
    ''' <returns>前のレコードが存在しない場合False</returns>
    ''' <remarks>各種データを表示</remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Function MovePreviousSectionData(ByVal sectionID As Decimal) As Boolean

        Dim dao As TellaNex.Business.mtSectionB = Nothing
        Dim dt As DataTable = Nothing
        Dim result As Boolean = False

        Try
            ' An ID of 1 or less is treated as having no predecessor and returns False without a
            ' query, for example F6 on ID 1.
            If (1 < sectionID) Then

                dao = New TellaNex.Business.mtSectionB
                dt = dao.GetPreviousData(sectionID)

                Dim cnt As Integer = dt.Rows.Count

                ' An empty result means there is no earlier record. The form, the mode and
                ' m_sectionData then stay unchanged.
                If 0 < cnt Then
                    Me.AcquisitionDisplay(dt.Rows(0))
                    Me.SetEditMode(DataRowState.Modified)

                    'データソースの更新
                    Me.m_sectionData = dt

                    Me.lblEditMode.Text = m_editMode.ToString

                    result = True

                End If

            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dao = Nothing
        End Try


    End Function
    ''' <summary>
    ''' 次のレコードに移動
    ''' </summary>
    ''' <param name="sectionID">移動したい現在のコード</param>
    ''' <returns>次のレコードが存在しない場合False</returns>
    ''' <remarks>各種データを表示</remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Function MoveNextSectionData(ByVal sectionID As Decimal) As Boolean

        Dim dao As TellaNex.Business.mtSectionB = Nothing
        Dim dt As DataTable = Nothing
        Dim result As Boolean = False

        Try
            ' Unlike the previous-record move, the guard here is the edit mode, not the ID. In
            ' Added mode this returns False without a query, and any ID is passed to GetNextData
            ' as it is.
            If m_editMode = DataRowState.Modified Then
                dao = New TellaNex.Business.mtSectionB
                dt = dao.GetNextData(sectionID)

                Dim cnt As Integer = dt.Rows.Count

                ' The first returned row becomes the displayed record. If no row comes back, the
                ' result stays False and nothing on screen changes.
                If 0 < cnt Then
                    Me.AcquisitionDisplay(dt.Rows(0))
                    Me.SetEditMode(DataRowState.Modified)

                    'データソースの更新
                    Me.m_sectionData = dt

                    Me.lblEditMode.Text = m_editMode.ToString

                    result = True
                End If
            End If

            Return result

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dao = Nothing
        End Try


    End Function
    ''' <summary>
    ''' データ抽出後の項目制御
    ''' </summary>
    ''' <param name="dr">対象行</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub AcquisitionDisplay(ByVal dr As DataRow)

        Try

            '------------------------------------------------------------
            '項目の設定
            '------------------------------------------------------------
            Me.lblSectionID.Text = dr.Item("SectionID").ToString
            Me.txtSectionName1.Text = dr.Item("SectionName1").ToString
            Me.txtSectionName2.Text = dr.Item("SectionName2").ToString
            Me.txtSectionName3.Text = dr.Item("SectionName3").ToString
            Me.txtSectionName4.Text = dr.Item("SectionName4").ToString
            Me.txtSectionName5.Text = dr.Item("SectionName5").ToString

            ' The name boxes are emptied first, so a null ID leaves them blank rather than showing
            ' the previous record's person.
            Me.txtMainName.Text = String.Empty
            Me.txtSubName.Text = String.Empty
            ' ToString on a DBNull ID gives an empty string. MoveNewSectionData turns that empty
            ' value back into DBNull when a copy is made.
            Me.lblMainID.Text = dr.Item("MainID").ToString
            Me.lblSubID.Text = dr.Item("SubID").ToString

            If Not dr.IsNull("MainID") Then
                Dim prefixTable As String = "Main"
                ' The column names are built from the prefix, so the row must carry MainFamilyName
                ' and MainFirstName (and SubFamilyName and SubFirstName below). The two parts are
                ' joined by a full-width space.
                txtMainName.Text = String.Format("{0}　{1}", dr.Item(String.Format("{0}{1}", prefixTable, "FamilyName")), dr.Item(String.Format("{0}{1}", prefixTable, "FirstName")))
            End If

            If Not dr.IsNull("SubID") Then
                Dim prefixTable As String = "Sub"
                txtSubName.Text = String.Format("{0}　{1}", dr.Item(String.Format("{0}{1}", prefixTable, "FamilyName")), dr.Item(String.Format("{0}{1}", prefixTable, "FirstName")))
            End If

        Catch ex As Exception
            Throw
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' 現在の部署データを削除し、次または前のレコードに移動
    ''' </summary>
    ''' <remarks>
    ''' 移動先のレコードが存在しない場合は新規追加を行う。
    ''' </remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub DeleteSectionData()
        Dim result As Boolean
        Dim dao As TellaNex.Business.mtSectionB

        Try
            ' The ID is read before deletion because the following moves search from it even
            ' though its row is gone.
            Dim sectionID As Decimal = CType(Me.lblSectionID.Text, Decimal)

            '------------------------------------------------------------
            '削除
            '------------------------------------------------------------
            dao = New TellaNex.Business.mtSectionB
            dao.DeleteData(sectionID)

            '------------------------------------------------------------
            '次のレコード、なければ前のレコードへ移動
            '------------------------------------------------------------
            result = Me.MoveNextSectionData(sectionID)
            ' The fallback order is next, then previous, then a cleared new record. For example,
            ' deleting the only record finds neither neighbour and opens a blank new row. The
            ' next-record search needs Modified mode, which every record load sets.
            If Not result Then
                result = Me.MovePreviousSectionData(sectionID)
                If Not result Then
                    Me.MoveNewSectionData(True)
                End If
            End If

        Catch ex As Exception
            Throw
        Finally
            dao = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' データソースをもとに適切なテーブルに挿入
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub UpdateTransferData()
        Dim dao As TellaNex.Business.mtSectionB = Nothing
        Dim sectionID As Decimal


        ' The control values are copied into m_sectionData before Excute, so the write reflects
        ' the screen and not the row as it was loaded.
        Try

            '------------------------------------------------------------
            '入力項目情報を、データソースに格納
            '------------------------------------------------------------
            Me.GetSectionInfo()

            '------------------------------------------------------------
            'データソースを挿入
            '------------------------------------------------------------
            dao = New TellaNex.Business.mtSectionB
            ' Excute receives a single row whose RowState text, Added or Modified, comes from the
            ' current mode.
            dao.Excute(Me.m_sectionData)

            '------------------------------------------------------------
            '現在のIDの内容を表示
            '------------------------------------------------------------
            sectionID = CType(Me.lblSectionID.Text, Decimal)

            ' Reloading by ID switches a just-inserted record into Modified mode and refreshes
            ' m_sectionData from the database. The ID label still holds the value it had before
            ' the save.
            Me.MoveNowSectionData(sectionID)

        Catch ex As Exception
            Throw
        Finally
            dao = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 入力情報から値を取得後、データソースを作成
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub GetSectionInfo()

        Dim dr As DataRow

        Try


            ' Unlike MoveNewSectionData, empty ID labels are not turned into DBNull here.
            ' CheckBeforeEntry's required checks on both labels run earlier in the save.
            dr = Me.m_sectionData.NewRow()
            With dr

                .Item("SectionID") = Me.lblSectionID.Text
                .Item("SectionName1") = Me.txtSectionName1.Text
                .Item("SectionName2") = Me.txtSectionName2.Text
                .Item("SectionName3") = Me.txtSectionName3.Text
                .Item("SectionName4") = Me.txtSectionName4.Text
                .Item("SectionName5") = Me.txtSectionName5.Text
                .Item("MainID") = Me.lblMainID.Text
                .Item("SubID") = Me.lblSubID.Text
                .Item("RowState") = Me.m_editMode.ToString

            End With

            ' Clearing and then adding leaves exactly one row. CheckBeforeEntry must therefore run
            ' before this, while row 0 still holds the loaded names.
            Me.m_sectionData.Rows.Clear()
            Me.m_sectionData.Rows.Add(dr)


        Catch ex As Exception
            Throw
        Finally
            dr = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 部署の削除形前チェック
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub CheckBeforeDelete()
        Dim historyDao As TellaNex.Business.dtSectionHistoryB = Nothing
        Dim transDao As TellaNex.Business.dtTransferApplicationB = Nothing

        Dim sectionID As Decimal

        Try

            ' The history check runs first, so a section referenced in both places reports the
            ' history message.
            sectionID = CType(Me.lblSectionID.Text, Decimal)

            historyDao = New TellaNex.Business.dtSectionHistoryB
            transDao = New TellaNex.Business.dtTransferApplicationB

            '配属履歴にデータが存在するか（登録されている場合はエラー)
            Dim rowCount As Integer = historyDao.GetSectionRows(sectionID)
            ' Any count above zero blocks deletion. The exception's message is what the F8 handler
            ' shows.
            If 0 < rowCount Then
                Throw New InputItemCheckException(Nothing, "配属履歴で使用されているため削除できません")
            End If

            '異動申請にデータが存在するか（登録されている場合はエラー)
            rowCount = transDao.GetSectionRows(sectionID)
            If 0 < rowCount Then
                Throw New InputItemCheckException(Nothing, "異動申請で使用されているため削除できません")
            End If

        Catch iicEx As InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            historyDao = Nothing
            transDao = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 登録前チェック
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub CheckBeforeEntry()

        Dim cLib As TellaNex.Common.CheckLibrary = Nothing

        Try

            ' The checker is built with the form's tooltip control and disposed in Finally. The
            ' checks run in order: required first name, lengths, both IDs, then the duplicate
            ' lookup.
            cLib = New Common.CheckLibrary(Me.ttipDescription)
            '------------------------------------------------------------

            '必須チェック
            '------------------------------------------------------------
            cLib.CheckNotInput(Me.txtSectionName1)

            '桁数チェック
            cLib.CheckLengthExceeds(Me.txtSectionName1, 40)
            cLib.CheckLengthExceeds(Me.txtSectionName2, 40)
            cLib.CheckLengthExceeds(Me.txtSectionName3, 40)
            cLib.CheckLengthExceeds(Me.txtSectionName4, 40)
            cLib.CheckLengthExceeds(Me.txtSectionName5, 40)

            ' The ID labels are filled only by the search dialogs and are required too, so both a
            ' main and a sub responsible person must be chosen.
            cLib.CheckNotInput(Me.lblMainID)
            cLib.CheckNotInput(Me.lblSubID)

            Dim dao As New TellaNex.Business.mtSectionB
            Dim result As Boolean
            result = dao.IsSameValue(Me.txtSectionName1.Text, _
                                     Me.txtSectionName2.Text, _
                                     Me.txtSectionName3.Text, _
                                     Me.txtSectionName4.Text, _
                                     Me.txtSectionName5.Text)

            ' 更新で部署名を変えていなければ、一致したのはこの部署自身
            If result AndAlso Me.m_editMode = DataRowState.Modified Then
                With Me.m_sectionData.Rows(0)
                    ' For example, editing a record whose stored names are A and B while keeping A
                    ' and B makes the inner test True, so result becomes False and no duplicate is
                    ' raised. Renaming to match another section keeps result True. ToString turns
                    ' null stored names into empty strings, which compare equal to empty boxes.
                    result = Not (.Item("SectionName1").ToString = Me.txtSectionName1.Text AndAlso .Item("SectionName2").ToString = Me.txtSectionName2.Text AndAlso _
                                  .Item("SectionName3").ToString = Me.txtSectionName3.Text AndAlso .Item("SectionName4").ToString = Me.txtSectionName4.Text AndAlso _
                                  .Item("SectionName5").ToString = Me.txtSectionName5.Text)
                End With
            End If

            ' In Added mode any match from IsSameValue is rejected, because the exception above is
            ' skipped only for Modified.
            If result Then
                Throw New TellaNex.Common.Exceptions.InputItemCheckException(Nothing, "既に登録されている部署です")
            End If


        Catch iicEx As TellaNex.Common.Exceptions.InputItemCheckException
            Throw
        Catch ex As Exception
            Throw
        Finally
            If Not cLib Is Nothing Then
                cLib.Dispose()
                cLib = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 編集モード設定
    ''' </summary>
    ''' <param name="editMode">編集モード</param>
    ''' <remarks>現在の設定に基づき、背景色、前景色を設定</remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub SetEditMode(ByVal editMode As DataRowState)
        ' Only Added and Modified change the title label. Any other value is stored but leaves the
        ' label as it was.
        Me.m_editMode = editMode

        '表示設定
        Select Case Me.m_editMode

            Case DataRowState.Added
                '色設定
                Me.lblEditModeTitle.BackColor = Color.Blue
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "新規"

            Case DataRowState.Modified
                '色設定
                Me.lblEditModeTitle.BackColor = Color.Orange
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "更新"

        End Select
    End Sub

    ''' <summary>
    ''' フォームクリアの処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Private Sub ClearFormView()

        ' Only the inputs and the person IDs are cleared. lblSectionID, the edit mode and
        ' m_sectionData are left for the caller to set.
        Me.txtSectionName1.Clear()
        Me.txtSectionName2.Clear()
        Me.txtSectionName3.Clear()
        Me.txtSectionName4.Clear()
        Me.txtSectionName5.Clear()
        Me.txtMainName.Clear()
        Me.lblMainID.Text = String.Empty
        Me.txtSubName.Clear()
        Me.lblSubID.Text = String.Empty

    End Sub

    Private Sub btnMainSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainSearch.Click

        Try

            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(Me.m_loginInfo)

            ' The form is hidden while the employee list is open, and the Finally block shows it
            ' again even after an error.
            Me.Hide()

            Using form = New EmployeeList(loginInfo, Me.FormTitle, True)
                ' The selected name and ID are copied only when the list closes with OK.
                ' Cancelling keeps the current responsible person.
                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtMainName.Text = form.SelectedEmployeeName
                    lblMainID.Text = form.SelectedEmployeeID.ToString
                End If

            End Using


        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)


        Finally
            Me.Visible = True
        End Try


    End Sub


    Private Sub btnSubSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubSearch.Click

        Try

            Dim loginInfo As String = TellaNex.Common.Classes.EncryptLoginInfo(Me.m_loginInfo)

            Me.Hide()

            ' This mirrors the main search but writes to the sub responsible fields.
            Using form = New EmployeeList(loginInfo, Me.FormTitle, True)
                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtSubName.Text = form.SelectedEmployeeName
                    lblSubID.Text = form.SelectedEmployeeID.ToString
                End If

            End Using

        Catch ex As Exception

            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        Finally
            Me.Visible = True
        End Try

    End Sub

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタを隠蔽します
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Public Sub New(ByVal loginInfo As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' The login string arrives encrypted and is kept decrypted in m_loginInfo. F1 and the
        ' search buttons encrypt it again for their child forms.
        Me.m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)

    End Sub

    ''' <summary>
    ''' デフォルトコンストラクタを隠蔽します
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [環境雛形]新規作成
    ''' </history>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        Me.m_loginInfo = TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)

        ' The owner title decides the Esc and F11 tooltip wording in SetToolTip.
        Me.OwnerFormTitle = ownerFormTitle

    End Sub

#End Region

    ''' <summary>
    ''' Formのフォームロード処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''    [環境雛形]新規作成
    ''' </history>
    Private Sub SectionEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Tooltips are set first, then the last record is loaded, which fixes the initial edit
        ' mode. An error in either step is shown and the form stays open.
        Try
            'ToolTip配列にメッセージを格納
            Me.SetToolTip()

            '最終レコードを表示
            Me.MoveLastSectionData()

        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try


    End Sub


    Private Sub flp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnMainSearch.Enter, btnSubSearch.Enter _
                   , btnEsc.Enter, btnF1.Enter, btnF2.Enter, btnF3.Enter _
                   , btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter _
                   , btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter

        ' These buttons also raise Control_Enter on the same event. This handler only hides the
        ' input log list, so moving focus onto a button closes it.
        Me.lstInputLog.Visible = False

    End Sub


    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click

        Try
            ' Close here runs no save or check of its own.
            Me.Close()
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub

End Class
