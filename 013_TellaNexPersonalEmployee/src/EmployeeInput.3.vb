' Handles the employee entry screen's user actions: lookup dialogs, function-key buttons F1 to
' F12, the two birthday entry styles, kana name fields and address search. Every handler catches
' its own exceptions and shows them in a message box titled with FormTitle, so an error never
' leaves the form. Shared state steers the buttons: m_editMode tells a loaded record (Modified)
' from a new one (Added), and lblEmployeeID holds the current employee number that several keys
' parse with CDec. Buttons that open another screen pass it the encrypted m_loginInfo, hide this
' form while that screen runs modally, and show this form again in Finally.
Imports Smart.Common.ClassLibrary
Imports Smart.Common.ClassLibrary.ConvertUtility
Imports Smart.Common.ClassLibrary.CheckUtility
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Classes
Imports TellaNex.Business
Imports TellaNex.Define

Partial Public Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region "Click Events"

    ''' <summary>
    ''' 雇用区分検索ボタン押下処理
    ''' </summary>
    Private Sub btnEmploymentClassSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmploymentClassSearch.Click
        Dim dlgResult As Windows.Forms.DialogResult       ' ダイアログリザルト
        Dim strOrder As String                      ' ソート方法

        ' Opens the generic search dialog on the employment class table, listing
        ' EmploymentClassName and ordering by EmploymentClassID ascending.
        Try
            ' ソートオプションを設定
            strOrder = String.Format("{0} ASC", "EmploymentClassID")

            Using frmSearch As New TellaNex.Common.Forms.SearchForm()
                With frmSearch
                    ' The arguments are the dialog title, the table, the columns shown, the value
                    ' column and the sort string built above; the name goes to the text box and
                    ' the ID to the label only on OK.
                    dlgResult = .ShowDialog( _
                                        "雇用区分", _
                                        "mtEmploymentClass", _
                                        New String() {"EmploymentClassName"}, _
                                        New String() {"EmploymentClassID"}, _
                                        strOrder _
                                    )

                    ' ダイアログリザルトがOKだった場合
                    If dlgResult = Windows.Forms.DialogResult.OK Then
                        ' テキストボックスに値をセット
                        txtEmploymentClassName.Text = .SelectedText                 ' 表示値
                        lblEmploymentClassID.Text = .SelectedValue                 ' 値
                    End If

                    ' フォーカスを再設定
                    txtEmploymentClassName.Focus()
                End With
            End Using
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the lstInputLog suggestion list whenever focus enters any of these buttons, tabs,
    ''' lists, combos or the sex panel, so it only stays visible beside the text inputs it supports.
    ''' </summary>
    Private Sub flp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
                      Handles btnF1.Enter, btnF10.Enter, btnF11.Enter, btnF12.Enter, btnF2.Enter, btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, _
                      flpSex.Enter, btnReference.Enter, tabHistoryInfomation.Enter, btnSchoolHistoryDelete.Enter, btnSchoolHistoryEntry.Enter, lstSchoolHistory.Enter, _
                      tabQualificationInfo.Enter, lstQualification.Enter, btnQualificationDelete.Enter, btnQualificationEntry.Enter, lstCompanyHistory.Enter, _
                      btnCompanyHistoryDelete.Enter, btnCompanyHistoryEntry.Enter, btnQualificationSearch.Enter, btnAddressSearch.Enter, cboSchoolClass.Enter, _
                      cboCompanyClass.Enter, tabWork.Enter, lstWorkHistory.Enter, btnWorkHistoryDelete.Enter, btnWorkHistoryEntry.Enter
        '--相手方入力支援非表示
        Me.lstInputLog.Visible = False

    End Sub

    ''' <summary>
    ''' 終了ボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Try
            Me.Close()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F1:依頼メンテ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Dim loginInfo As String

        ' Opens the request maintenance screen modally; this form is hidden meanwhile, and Finally
        ' shows it again even if creating or showing the child throws.
        Try
            ' ログイン情報
            loginInfo = EncryptLoginInfo(m_loginInfo)

            ' フォームを非表示に変更
            Me.Hide()

            Using frmForm As New RequestInput(loginInfo, Me.FormTitle)
                ' 依頼メンテ呼び出し
                frmForm.ShowDialog()
            End Using
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' フォームを表示
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F2:申請取消
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Dim strSplitData() As String

        Try
            ' Only applies to a loaded record; in Added mode the key does nothing.
            If m_editMode = DataRowState.Modified Then
                ' ファンクションキーの状態を設定
                MoveNewEmployeeData(False)
                ' Every qualification row in lstQualificationID is stored as one string with
                ' fields separated by the backspace character, and this loop rewrites only its
                ' DataState field.
                For i As Integer = 0 To lstQualificationID.Items.Count - 1
                    strSplitData = lstQualificationID.Items(i).ToString.Split(ControlChars.Back)
                    ' Marking each row as Added means the qualifications are treated as new rows
                    ' rather than updates to existing ones; for example a row whose DataState
                    ' field reads Modified now reads Added, with every other field kept in place.
                    strSplitData(eEmpQualification.DataState) = DataRowState.Added.ToString()
                    ' ControlChars.Back and vbBack are the same character, so Join rebuilds the
                    ' row in exactly the layout Split took apart.
                    lstQualificationID.Items(i) = Join(strSplitData, vbBack)
                Next
            End If

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            strSplitData = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' F3:申請確認
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Try
            ' Like F2 it only runs for a loaded record, but it calls MoveNewEmployeeData with True
            ' and leaves the qualification rows untouched.
            If m_editMode = DataRowState.Modified Then
                ' ファンクションキーの状態を設定
                MoveNewEmployeeData(True)
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F4:現員名簿
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF4.Click
        Dim loginInfo As String

        ' Opens the current staff search screen; when it closes with OK, the chosen examinee
        ' number is loaded through SetExamineeData.
        Try
            ' ログイン情報
            loginInfo = EncryptLoginInfo(m_loginInfo)

            ' フォームを非表示に変更
            Me.Hide()

            Using frmForm As New EmploySearch(loginInfo, Me.FormTitle)
                ' OKボタンが押された時の処理
                If frmForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    SetExamineeData(frmForm.SelectedExamineeNo)
                End If
            End Using
            ' Focus returns to the employee number box whether or not a row was picked.
            txtEmployeeNo.Focus()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' フォームを表示
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F5 社員名簿
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Dim loginInfo As String

        ' Opens the employee list (third argument True) and loads the chosen employee with
        ' MoveEmployeeData on OK.
        Try
            ' ログイン情報
            loginInfo = EncryptLoginInfo(m_loginInfo)

            ' フォームを非表示に変更
            Me.Hide()

            Using frmForm As New EmployeeList(loginInfo, Me.FormTitle, True)
                ' OKボタンが押された時の処理
                If frmForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' 社員データをセット
                    Me.MoveEmployeeData(frmForm.SelectedEmployeeID)
                End If
            End Using
            txtEmployeeNo.Focus()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' フォームを表示
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F6:前の社員
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        Dim empNo As Decimal
        Dim blnMoved As Boolean = False

        ' An empty or non-numeric lblEmployeeID makes CDec throw, and the catch below shows that
        ' message instead of moving.
        Try
            ' 社員コード取得
            empNo = CDec(lblEmployeeID.Text)

            ' 前データ表示
            blnMoved = MovePreviousEmployeeData(empNo)

            ' MovePreviousEmployeeData returns False when no move happened; this check decides
            ' whether to report that.
            If Not blnMoved AndAlso "" <> String.Empty Then
                ShowExclamationMessage("", Me.FormTitle, 100)
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F7:次の社員
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF7.Click
        Dim empNo As Decimal
        Dim blnMoved As Boolean = False

        ' Mirrors F6 but moves forward with MoveNextEmployeeData from the same parsed employee
        ' number.
        Try
            ' 社員コード取得
            empNo = CDec(lblEmployeeID.Text)

            ' 次データ表示
            blnMoved = MoveNextEmployeeData(empNo)

            If Not blnMoved AndAlso "" <> String.Empty Then
                ShowExclamationMessage("", Me.FormTitle, 100)
            End If

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F8:削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        ' Starts as OK so that, without a confirmation prompt, the delete would proceed directly.
        Dim dlgResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.OK         ' ダイアログリザルト

        Try
            ' Deleting only applies to a record that already exists; a new entry (Added) is
            ' ignored.
            If m_editMode <> DataRowState.Added Then

                If "削除しますか？" <> String.Empty Then
                    dlgResult = ShowQuestionMessage("削除しますか？", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
                End If

                ' CheckBeforeDelete runs first and signals a failed check by throwing, so
                ' DeleteEmployeeData is skipped and the message is shown.
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    ' 入力チェック
                    CheckBeforeDelete()

                    ' 削除処理
                    DeleteEmployeeData()

                    If "" <> String.Empty Then
                        ShowInformationMessage("", Me.FormTitle, 100)
                    End If
                End If
            End If
        Catch ex As SqlClient.SqlException
            ' 例外が発生した時の処理
            ShowExclamationMessage("異動申請で申請している社員は削除できません。", Me.FormTitle, 100)
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' Any SqlException from the delete is shown as the fixed message that an employee in a
            ' transfer application cannot be deleted, regardless of its own text; other exceptions
            ' show their own message.
            dlgResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' F9:クリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        Try
            ' ClearFormView resets the screen; its effects are defined elsewhere in the form.
            ClearFormView()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' F10:異動登録
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF10.Click
        Dim loginInfo As String
        Dim empNo As Decimal

        Try
            ' The transfer history screen needs a saved employee, so in Added mode an
            ' ArgumentException asking to register the basic information first is thrown and shown
            ' by the catch below.
            If m_editMode = DataRowState.Modified Then
                ' ログイン情報
                loginInfo = EncryptLoginInfo(m_loginInfo)

                ' 社員コード取得
                empNo = CDec(lblEmployeeID.Text)

                ' フォームを非表示に変更
                Me.Hide()

                ' After the history editor closes, the employee is reloaded with MoveEmployeeData
                ' whatever the dialog returned, so changes made there appear on this form.
                Using frmForm As New SenctinPostHistoryEdit(loginInfo, empNo, Me.FormTitle)
                    ' フォームを表示
                    frmForm.ShowDialog()

                    ' 社員データを編集状態で取得
                    MoveEmployeeData(empNo)
                End Using
            Else
                Throw New ArgumentException("先に基本情報の登録を行ってください")
            End If

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            ' フォームを表示
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' F11:終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click
        ' Defaults to OK so the save proceeds when no confirmation question is asked.
        Dim dlgResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.OK         ' ダイアログリザルト

        Try
            If "" <> String.Empty Then
                dlgResult = ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' CheckBeforeEntry must come before UpdateEmployeeData; a failed check throws, nothing
            ' is saved and the form stays open showing the message.
            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' 入力チェック
                CheckBeforeEntry()

                ' 編集処理
                UpdateEmployeeData()

                ' After a successful save the completion message is shown and then the form
                ' closes.
                If "完了しました" <> String.Empty Then
                    ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If

                ' フォームを閉じる
                Me.Close()
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            dlgResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' F12:続行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnF12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click
        ' Same save path as F11, but the form stays open afterwards.
        Dim dlgResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.OK         ' ダイアログリザルト

        Try
            If "" <> String.Empty Then
                dlgResult = ShowQuestionMessage("", Me.FormTitle, MessageBoxButtons.OKCancel, 100)
            End If

            ' After UpdateEmployeeData the record is reloaded from lblEmployeeID, so the screen
            ' reflects what was stored and stays in edit mode for further changes.
            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' 入力チェック
                CheckBeforeEntry()

                ' 編集処理
                UpdateEmployeeData()

                ' 編集するデータを表示
                MoveEmployeeData(CDec(lblEmployeeID.Text))

                If "完了しました" <> String.Empty Then
                    ShowInformationMessage("完了しました", Me.FormTitle, 100)
                End If
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        Finally
            dlgResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

#End Region

#Region "KeyUp Events"

    ''' <summary>
    ''' 生年月日キーアップイベント(西暦選択ラジオボタン) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBirthday_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirthday.KeyUp
        ' Pressing Enter in the single Western-calendar birthday box fills the era fields and the
        ' age; leaving the box does the same through Validated below.
        Try
            ' Enter押下時に実行
            If e.KeyCode = Keys.Enter Then

                ' 生年月日をセット（西暦選択ラジオボタン）
                ' 年齢セット
                SetJStyleBirthdayAndAge()
            End If

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 生年月日フォーカスアウト時(西暦選択ラジオボタン) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBirthday_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBirthday.Validated
        Try

            ' 生年月日をセット（西暦選択ラジオボタン）
            ' 年齢セット
            SetJStyleBirthdayAndAge()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 年月日キーアップイベント(日本郷歴選択ラジオボタン) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBirthdayJpn_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirthdayDay.KeyUp, txtBirthdayMonth.KeyUp, txtBirthdayYear.KeyUp, txtBirthdayEra.KeyUp
        ' Enter in any of the four era-style fields runs the opposite conversion, from era, year,
        ' month and day into the Western birthday box.
        Try
            ' Enter押下時に実行
            If e.KeyCode = Keys.Enter Then

                ' 生年月日をセット（日本郷歴選択ラジオボタン）
                ' 年齢セット
                SetADStyleBirthdayAndAge()
            End If

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 生年月日入力エリアフォーカスアウト時(日本郷歴選択ラジオボタン) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlBirthdayJpn_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlBirthdayJpn.Validated
        ' Leaving the era panel as a whole triggers the same conversion, so the Western date is
        ' rebuilt once all four parts are filled.
        Try

            ' 生年月日をセット（日本郷歴選択ラジオボタン）
            ' 年齢セット
            SetADStyleBirthdayAndAge()
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 年月日フォーカスアウト時(日本郷歴選択ラジオボタン) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBirthdayJpn_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBirthdayDay.Validated, txtBirthdayMonth.Validated, txtBirthdayYear.Validated
        ' Shared by the day, month and year boxes; the era box is not in this list and is never
        ' padded.
        Dim maskedBox As Smart.Common.ControlLibrary.MaskedTextBox = Nothing

        Try
            maskedBox = CType(sender, Smart.Common.ControlLibrary.MaskedTextBox)
            If maskedBox.Text <> String.Empty Then
                ' Left-pads to two digits so the value fits the two-digit year, month and day
                ' pattern the conversion expects; for example "5" becomes "05", while "12" or
                ' longer text is left as is.
                maskedBox.Text = maskedBox.Text.PadLeft(2, "0"c)
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowErrorMessage(ex.Message, Me.FormTitle, 100)
        Finally
            maskedBox = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 西暦ラジオボタン選択時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetADStyleBirthdayAndAge()
        ' Despite its name, this routine reads the four era fields and writes the Western date and
        ' the age.
        Dim birthdayString As String = String.Empty                         ' 変換前生年月日文字列
        Dim japanBirthday As String                             ' 変換後生年月日文字列
        Dim ex As Exception
        Dim ex2 As Exception

        Try
            ' Nothing happens until all four parts are filled, so partial input is never converted
            ' or cleared.
            If Me.txtBirthdayEra.Text <> String.Empty AndAlso Me.txtBirthdayYear.Text <> String.Empty _
                AndAlso Me.txtBirthdayMonth.Text <> String.Empty AndAlso Me.txtBirthdayDay.Text <> String.Empty Then

                '日本年歴を西暦に変換
                japanBirthday = String.Format("{0}{1}年{2}月{3}日", Me.txtBirthdayEra.Text, Me.txtBirthdayYear.Text, Me.txtBirthdayMonth.Text, Me.txtBirthdayDay.Text)
                Try
                    ' Any failure to parse the era date is swallowed and treated as an empty
                    ' result.
                    birthdayString = ConvertDate(japanBirthday, "ggyy年MM月dd日", "yyyy/MM/dd")
                Catch ex
                    birthdayString = String.Empty
                End Try

                ' 取得した生年月日を表示
                Me.txtBirthday.Text = birthdayString
                ' On success the age is computed from the converted yyyy/MM/dd string against the
                ' current time.
                If Not birthdayString = String.Empty Then
                    Me.lblAge.Text = ConvertAge(birthdayString, "yyyy/MM/dd", Now).ToString
                Else
                    ' An invalid era date empties the age and all four era fields, and the Western
                    ' box has already been set to empty above.
                    Me.lblAge.Text = String.Empty
                    Me.txtBirthdayEra.Clear()
                    Me.txtBirthdayYear.Clear()
                    Me.txtBirthdayMonth.Clear()
                    Me.txtBirthdayDay.Clear()
                End If
            End If
        Catch ex2
            ' Rethrows to the calling event handler, which shows the message with
            ' ShowErrorMessage.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 和暦ラジオボタン選択時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetJStyleBirthdayAndAge()
        ' Despite its name, this routine reads the Western birthday box and fills the four era
        ' fields and the age.
        Dim dateValue As Date                                  ' 生年月日
        Dim birthdayString As String = String.Empty            ' 変換前生年月日文字列
        Dim dateStringArray() As String                        ' 変換後生年月日文字列
        Dim birthdayADString As String = String.Empty          ' 変換後生年月日文字列

        Try
            birthdayString = Me.txtBirthday.Text

            ' 日付に変換できるかどうかを判定
            Try
                ' Converts yyyy/MM/dd into comma-separated era, year, month and day; any parse
                ' failure is treated as empty so the else branch clears the input.
                birthdayADString = ConvertDate(birthdayString, "yyyy/MM/dd", "gg,yy,MM,dd")
            Catch ex As Exception
                birthdayADString = String.Empty
            End Try

            '生年月日と定義月日が取得できた場合
            If birthdayADString <> String.Empty Then
                ' Dateに変換
                dateValue = CDate(birthdayString)
                ' 生年月日がJ_STYLEに更新された場合
                If Not birthdayString.Equals(birthdayADString) Then
                    '生年月日を配列に格納
                    dateStringArray = birthdayADString.Split(","c)

                    '生年月日を表示
                    Me.txtBirthdayEra.Text = dateStringArray(0)
                    ' Splitting on commas gives four parts in order; for example "1990/04/01"
                    ' yields four comma-separated values that go to era, year, month and day.
                    Me.txtBirthdayYear.Text = dateStringArray(1)
                    Me.txtBirthdayMonth.Text = dateStringArray(2)
                    Me.txtBirthdayDay.Text = dateStringArray(3)
                Else
                    ' When the converted text equals the input, the era fields are emptied instead
                    ' of filled.
                    Me.txtBirthdayEra.Clear()
                    Me.txtBirthdayYear.Clear()
                    Me.txtBirthdayMonth.Clear()
                    Me.txtBirthdayDay.Clear()
                End If

                '年齢を表示
                Me.lblAge.Text = ConvertAge(dateValue, Now).ToString

            Else
                ' An unparseable Western date clears both the age and the Western box itself.
                Me.lblAge.Text = String.Empty
                Me.txtBirthday.Clear()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "FuriganaConvert"

    ''' <summary>
    ''' フリガナ変換クラス(苗字)
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents kanaLaseName As FuriganaConvert

    ''' <summary>
    ''' フリガナ変換クラス(名前)  
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents kanaFirstName As FuriganaConvert

    Private Sub txtFamilyName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyName.TextChanged
        ' Emptying the surname also empties its kana reading, so the reading never outlives the
        ' name it came from.
        If Me.txtFamilyName.Text.Length = 0 Then Me.txtFamilyNameKana.Clear()
    End Sub

    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        ' Same rule for the given name and its kana reading.
        If Me.txtFirstName.Text.Length = 0 Then Me.txtFirstNameKana.Clear()
    End Sub

    ''' <summary>
    ''' セイ欄フォーカスアウト処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtFamilyNameKana_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFamilyNameKana.Validating
        Try

            'フリガナを全角に変換し，セット
            Me.txtFamilyNameKana.Text = StrConv(Me.txtFamilyNameKana.Text, vbKatakana)
            ' Two passes: hiragana becomes katakana first, then narrow characters become full
            ' width, so "やまだ" ends as full-width katakana.
            Me.txtFamilyNameKana.Text = StrConv(Me.txtFamilyNameKana.Text, vbWide)

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)

        End Try
    End Sub
    ''' <summary>
    ''' メイ欄フォーカスアウト処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtFirstNameKana_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFirstNameKana.Validating
        Try

            'フリガナを全角に変換し，セット
            Me.txtFirstNameKana.Text = StrConv(Me.txtFirstNameKana.Text, vbKatakana)
            ' Same two-step normalisation as the surname reading, applied to the given name
            ' reading.
            Me.txtFirstNameKana.Text = StrConv(Me.txtFirstNameKana.Text, vbWide)

        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    Private Sub kanaLaseName_Converted(ByVal sender As Object, ByVal e As ConvertedEventArgs) Handles kanaLaseName.Converted
        ' Readings from the surname converter are appended, not substituted, and only when
        ' IsNarrow accepts them; they are widened before being appended to the kana box.
        If IsNarrow(e.FuriganaString) Then
            Me.txtFamilyNameKana.Text &= StrConv(e.FuriganaString, vbWide)
        End If
    End Sub

    Private Sub kanaFirstName_Converted(ByVal sender As Object, ByVal e As ConvertedEventArgs) Handles kanaFirstName.Converted
        ' Same append-and-widen rule for the given name converter, targeting the given name kana
        ' box.
        If IsNarrow(e.FuriganaString) Then
            Me.txtFirstNameKana.Text &= StrConv(e.FuriganaString, vbWide)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' 郵便番号検索ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddressSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressSearch.Click
        Dim address As String
        Dim zipcode As String

        Try
            ' The current zip code and the prefecture joined with the city seed the address
            ' selection dialog.
            zipcode = CStr(Me.txtZipCode.Text)
            address = String.Format("{0}{1}", Me.txtPrefecture.Text, Me.txtCity.Text)

            ' On OK the zip code and prefecture are replaced, the city becomes the second and
            ' third address parts joined, and the street number and other-details boxes are
            ' cleared, since they belonged to the previous address.
            Using frmSelectAddress As New AddressSelect
                ' ウィンドウを表示
                If frmSelectAddress.ShowDialog(zipcode, address) = Windows.Forms.DialogResult.OK Then
                    ' 郵便番号をセット
                    Me.txtZipCode.Text = frmSelectAddress.SelectedZipcode

                    ' 都道府県をセット
                    Me.txtPrefecture.Text = frmSelectAddress.SelectedAddress1

                    ' 市区をセット
                    Me.txtCity.Text = String.Format("{0}{1}", frmSelectAddress.SelectedAddress2, frmSelectAddress.SelectedAddress3)

                    ' 番地のテキストボックスをクリア
                    Me.txtAddressNO.Clear()

                    ' その他のテキストボックスをクリア
                    Me.txtAddressOther.Clear()
                End If
            End Using
        Catch ex As Exception
            ' 例外が発生した時の処理
            ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try

    End Sub
End Class
