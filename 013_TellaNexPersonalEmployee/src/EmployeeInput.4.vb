' Manages the history panels of the employee input form: school, company, qualification and work
' history. Each panel pairs a visible list box with a hidden list box that holds the same rows at
' the same indices. Entry buttons check the input boxes and build a row whose fields are joined
' with ControlChars.Back. They put a new or changed row at index 0 of both lists and then clear
' the inputs. Edit menu items split the selected row back into the inputs, and delete handlers
' remove the same index from both lists. Qualification rows also carry an ID, a slash-free timing
' and a DataRowState in the hidden list, and removed stored rows move to lstQualificationDelete,
' so the state records whether each row is new, changed or removed. Each control listed in
' Control_Enter copies its tooltip text to the status strip when it gets focus.
#Region "Option Explanation Imports"
Option Explicit On
Option Strict On
Imports Smart.Common.ControlLibrary
Imports Smart.Common.ClassLibrary
Imports Smart.Common.InheritFormLibrary
Imports TellaNex.Common.Utility
Imports TellaNex.Common.Forms
Imports TellaNex.Define
Imports TellaNex.Business
#End Region

Partial Public Class EmployeeInput
    Inherits InputLogBaseForm

#Region "学歴イベント"
    ''' <summary>
    ''' 学歴登録ボタンClickイベントハンドラ
    ''' </summary>
    ''' <remarks>学歴をListboxに反映する</remarks>
    Private Sub btnSchoolHistoryEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchoolHistoryEntry.Click
        ' displayText is used twice: first as the padded-name search prefix, then rebuilt into the
        ' full row. selectIndex stays -1 unless a row with the same name and class is found.
        Dim displayText As String = String.Empty
        Dim hiddenText As String = String.Empty
        Dim selectIndex As Integer = -1

        Try

            ' All three inputs must be non-empty. Otherwise the click does nothing, shows no
            ' message and leaves the inputs as typed.
            If Me.txtSchoolName.Text <> String.Empty _
            AndAlso Me.txtSchoolTiming.Text <> String.Empty _
            AndAlso Me.cboSchoolClass.Text <> String.Empty Then

                ' The timing box holds a year and month, so "/01" is appended to make a full date
                ' for IsDate. For example, "2010/04" is checked as "2010/04/01", while "2010/13"
                ' fails and shows the format message instead of adding a row.
                If IsDate(String.Format("{0}/01", Me.txtSchoolTiming.Text)) Then

                    ' Padding the trimmed name to 40 characters makes the prefix match exact. "AB"
                    ' padded differs from "ABC" padded at the third character, so one name never
                    ' matches a longer name that starts with it.
                    displayText = StringUtility.PadRight(Me.txtSchoolName.Text.Trim, 40, " "c)

                    ' Finds the first row with the same school name and the same class. Rows with
                    ' the same name but another class are kept as separate entries.
                    For i As Integer = 0 To Me.lstSchoolHistory.Items.Count - 1
                        If Me.lstSchoolHistory.Items(i).ToString.StartsWith(displayText) _
                            AndAlso Me.lstSchoolHistory.Items(i).ToString.EndsWith(Me.cboSchoolClass.Text) Then
                            selectIndex = i
                            Exit For
                        End If
                    Next

                    ' The row becomes the padded name, a space, Back, the timing, a space, Back,
                    ' then the class. tsmiSchoolHistoryEdit_Click splits on Back and trims each of
                    ' the three parts to undo this layout.
                    displayText = String.Format("{0} {1}{2} {1}{3}", displayText, ControlChars.Back, Me.txtSchoolTiming.Text, Me.cboSchoolClass.Text)

                    hiddenText = Me.txtSchoolName.Text.Trim

                    ' A matching row is replaced and moved to the top only when its text changed;
                    ' an identical row stays where it is. Both lists are edited at the same index,
                    ' so lstSchoolName stays aligned with lstSchoolHistory.
                    If -1 < selectIndex Then
                        ' Items holds strings, so Equals compares the text of the old row with the
                        ' newly built one.
                        If Not Me.lstSchoolHistory.Items(selectIndex).Equals(displayText) Then       '念のため
                            Me.lstSchoolHistory.Items.RemoveAt(selectIndex)
                            Me.lstSchoolName.Items.RemoveAt(selectIndex)

                            '一番上に表示
                            Me.lstSchoolHistory.Items.Insert(0, displayText)
                            ' lstSchoolName receives the trimmed name at index 0, the same
                            ' position as the display row, so the two lists keep one entry per
                            ' row.
                            Me.lstSchoolName.Items.Insert(0, Me.txtSchoolName.Text.Trim)
                        End If
                    Else
                        '一番上に表示
                        Me.lstSchoolHistory.Items.Insert(0, displayText)
                        Me.lstSchoolName.Items.Insert(0, Me.txtSchoolName.Text.Trim)
                    End If


                    '次回のために値を削除
                    Me.txtSchoolName.Clear()
                    ' Clearing runs only after a row is stored. On a date error the inputs stay so
                    ' the user can correct them.
                    Me.txtSchoolTiming.Clear()
                    Me.cboSchoolClass.Text = String.Empty

                Else
                    ShowExclamationMessage("取得年月の形式が正しくありません", FormTitle, 100)
                End If
            End If

        Catch ex As Exception
            ' Any exception is shown as a message box instead of leaving the click handler.
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 学歴開除ボタンClickイベントハンドラ
    ''' </summary>
    Private Sub btnSchoolHistoryDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchoolHistoryDelete.Click
        Dim selectIndex As Integer

        Try

            ' SelectedIndex is -1 when nothing is selected, so the guard skips removal. The same
            ' index is removed from lstSchoolName to keep the two lists aligned.
            selectIndex = Me.lstSchoolHistory.SelectedIndex
            If 0 <= selectIndex Then
                Me.lstSchoolHistory.Items.RemoveAt(selectIndex)
                Me.lstSchoolName.Items.RemoveAt(selectIndex)
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 学歴履歴ListboxDoubleClickハンドラ
    ''' </summary>
    Private Sub lstSchoolHistory_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSchoolHistory.DoubleClick
        ' Double-clicking a row goes through the context menu's edit item, so both paths share
        ' tsmiSchoolHistoryEdit_Click.
        If 0 <= Me.lstSchoolHistory.SelectedIndex Then
            Me.tsmiSchoolHistoryEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 学歴ContextMenuOpeningイベントハンドラ
    ''' </summary>
    Private Sub cmsSchoolHistory_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSchoolHistory.Opening
        ' Edit and delete are enabled only while a row is selected. The all-delete item is not
        ' touched here.
        Me.tsmiSchoolHistoryEdit.Enabled = 0 <= Me.lstSchoolHistory.SelectedIndex
        Me.tsmiSchoolHistoryDelete.Enabled = 0 <= Me.lstSchoolHistory.SelectedIndex
    End Sub

    ''' <summary>
    ''' 学歴履歴編集ClickEventHandler
    ''' </summary>
    ''' <remarks>履歴から値をControlへセットする</remarks>
    Private Sub tsmiSchoolHistoryEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSchoolHistoryEdit.Click
        Dim displayText As String
        Dim splitStrings() As String

        Try

            ' With no selection, SelectedIndex is -1 and Items(-1) throws; the Catch turns that
            ' into a message.
            displayText = Me.lstSchoolHistory.Items(Me.lstSchoolHistory.SelectedIndex).ToString

            ' Part 0 is the padded name, part 1 the timing and part 2 the class, and Trim drops
            ' the padding and separator spaces. Saving again with the same name and class then
            ' replaces this row rather than adding a second one.
            splitStrings = displayText.Split(ControlChars.Back)
            Me.txtSchoolName.Text = splitStrings(0).Trim
            Me.txtSchoolTiming.Text = splitStrings(1).Trim
            Me.cboSchoolClass.Text = splitStrings(2).Trim

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 学歴履歴削除ClickEventHandler
    ''' </summary>
    Private Sub tsmiSchoolHistoryDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSchoolHistoryDelete.Click
        ' Routes through the delete button, so the menu and the button share one removal path.
        Me.btnSchoolHistoryDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' 学歴履歴全削除ClickEventHandler
    ''' </summary>
    Private Sub tsmiSchoolHistoryAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSchoolHistoryAllDelete.Click
        ' Both lists are cleared together so they stay the same length.
        Me.lstSchoolHistory.Items.Clear()
        Me.lstSchoolName.Items.Clear()
    End Sub
#End Region

#Region "会社履歴イベント"
    ''' <summary>
    ''' 会社履歴登録ボタンClickハンドラー
    ''' </summary>
    ''' <remarks>会社履歴をListboxへ反映</remarks>
    Private Sub btnCompanyHistoryEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyHistoryEntry.Click
        ' Same steps as btnSchoolHistoryEntry_Click, for company rows. lstCompanyHistory holds the
        ' display rows and lstCompanyName the trimmed names at the same indices.
        Dim displayText As String = String.Empty
        Dim hiddenText As String = String.Empty
        Dim selectIndex As Integer = -1

        Try

            ' Name, timing and class are all required; with any of them empty, nothing happens and
            ' no message is shown.
            If Me.txtCompanyName.Text <> String.Empty _
            AndAlso Me.txtCompanyTiming.Text <> String.Empty _
            AndAlso Me.cboCompanyClass.Text <> String.Empty Then

                ' Same year-month check as the school panel: the typed value plus "/01" must parse
                ' as a date.
                If IsDate(String.Format("{0}/01", Me.txtCompanyTiming.Text)) Then

                    displayText = StringUtility.PadRight(Me.txtCompanyName.Text.Trim, 40, " "c)

                    For i As Integer = 0 To Me.lstCompanyHistory.Items.Count - 1
                        ' A row matches only when both the padded company name and the class text
                        ' agree, so one company can appear once per class.
                        If Me.lstCompanyHistory.Items(i).ToString.StartsWith(displayText) _
                            AndAlso Me.lstCompanyHistory.Items(i).ToString.EndsWith(Me.cboCompanyClass.Text) Then
                            selectIndex = i
                            Exit For
                        End If
                    Next

                    ' Same three-part layout as school rows, so tsmiCompanyHistoryEdit_Click can
                    ' split it on Back.
                    displayText = String.Format("{0} {1}{2} {1}{3}", displayText, ControlChars.Back, Me.txtCompanyTiming.Text, Me.cboCompanyClass.Text)

                    hiddenText = Me.txtCompanyName.Text.Trim

                    ' The matched row is replaced and moved to index 0 in both lists only when its
                    ' text changed.
                    If -1 < selectIndex Then
                        If Not Me.lstCompanyHistory.Items(selectIndex).Equals(displayText) Then       '念のため
                            Me.lstCompanyHistory.Items.RemoveAt(selectIndex)
                            Me.lstCompanyName.Items.RemoveAt(selectIndex)

                            '一番上に表示
                            Me.lstCompanyHistory.Items.Insert(0, displayText)
                            Me.lstCompanyName.Items.Insert(0, Me.txtCompanyName.Text.Trim)
                        End If
                    Else
                        '一番上に表示
                        Me.lstCompanyHistory.Items.Insert(0, displayText)
                        Me.lstCompanyName.Items.Insert(0, Me.txtCompanyName.Text.Trim)
                    End If


                    '次回のために値を削除
                    Me.txtCompanyName.Clear()
                    ' Inputs are cleared only after a row is stored.
                    Me.txtCompanyTiming.Clear()
                    Me.cboCompanyClass.Text = String.Empty

                Else
                    ShowExclamationMessage("取得年月の形式が正しくありません", FormTitle, 100)
                End If
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 会社履歴開除ボタンClickイベントハンドラ
    ''' </summary>
    Private Sub btnCompanyHistoryDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyHistoryDelete.Click
        Dim selectIndex As Integer

        Try

            ' The same index is removed from both lists so lstCompanyName stays aligned; -1 means
            ' no selection and nothing is removed.
            selectIndex = Me.lstCompanyHistory.SelectedIndex
            If 0 <= selectIndex Then
                Me.lstCompanyHistory.Items.RemoveAt(selectIndex)
                Me.lstCompanyName.Items.RemoveAt(selectIndex)
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 会社履歴ListboxDoubleClickハンドラ
    ''' </summary>
    Private Sub lstCompanyHistory_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCompanyHistory.DoubleClick
        If 0 <= Me.lstCompanyHistory.SelectedIndex Then
            ' Double-click reuses the context menu's edit item.
            Me.tsmiCompanyHistoryEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 会社履歴ContextMenuOpeningイベントハンドラ
    ''' </summary>
    Private Sub cmsCompanyHistory_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsCompanyHistory.Opening
        ' Edit and delete are enabled only while a row is selected.
        Me.tsmiCompanyHistoryEdit.Enabled = 0 <= Me.lstCompanyHistory.SelectedIndex
        Me.tsmiCompanyHistoryDelete.Enabled = 0 <= Me.lstCompanyHistory.SelectedIndex
    End Sub

    ''' <summary>
    ''' 会社履歴編集ClickEventHandler
    ''' </summary>
    Private Sub tsmiCompanyHistoryEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCompanyHistoryEdit.Click
        Dim displayText As String
        Dim splitStrings() As String

        Try

            ' A missing selection makes Items(-1) throw, which the Catch shows as a message.
            displayText = Me.lstCompanyHistory.Items(Me.lstCompanyHistory.SelectedIndex).ToString

            ' Parts 0, 1 and 2 are name, timing and class, each trimmed of padding and separator
            ' spaces.
            splitStrings = displayText.Split(ControlChars.Back)
            Me.txtCompanyName.Text = splitStrings(0).Trim
            Me.txtCompanyTiming.Text = splitStrings(1).Trim
            Me.cboCompanyClass.Text = splitStrings(2).Trim

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 会社履歴削除ClickEventHandler
    ''' </summary>
    Private Sub tsmiCompanyHistoryDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCompanyHistoryDelete.Click
        ' Menu delete goes through the button handler so both share one path.
        Me.btnCompanyHistoryDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' 会社履歴全削除ClickEventHandler
    ''' </summary>
    Private Sub tsmiCompanyHistoryAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCompanyHistoryAllDelete.Click
        ' Both lists are cleared together to keep them aligned.
        Me.lstCompanyHistory.Items.Clear()
        Me.lstCompanyName.Items.Clear()
    End Sub
#End Region


#Region "資格イベント"
    ''' <summary>
    ''' 資格エントリボタンイベントハンドラ
    ''' </summary>
    ''' <remarks>Hisotory表示 Hidden値にDB操作のためのState追加</remarks>
    Private Sub btnQualificationEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualificationEntry.Click
        ' Qualification rows use three lists. lstQualification shows the padded name and timing,
        ' and lstQualificationID holds ID, slash-free timing, name and a DataRowState at the same
        ' indices. lstQualificationDelete holds stored rows the user removed.
        Dim insertCount As Integer
        Dim selectIndex As Integer
        Dim displayText As String = String.Empty
        Dim qualification As mtQualificationB
        Dim qualificationID As Decimal = -1
        Dim splitStrings() As String
        Dim hiddenText As String = String.Empty
        Dim timing As String = String.Empty

        selectIndex = -1
        Try

            ' There is no class for qualifications; only name and timing are required.
            If Me.txtQualificationName.Text <> String.Empty _
            AndAlso Me.txtQualificationTiming.Text <> String.Empty Then

                ' Same year-month check as the other panels: the typed value plus "/01" must parse
                ' as a date.
                If IsDate(String.Format("{0}/01", Me.txtQualificationTiming.Text)) Then

                    displayText = StringUtility.PadRight(Me.txtQualificationName.Text.Trim, 40, " "c)

                    ' A qualification appears at most once, because the match is on the padded
                    ' name alone.
                    For i As Integer = 0 To Me.lstQualification.Items.Count - 1
                        If Me.lstQualification.Items(i).ToString.StartsWith(displayText) Then
                            selectIndex = i
                            Exit For
                        End If
                    Next

                    ' The display row is the padded name, a space, Back and the timing as typed.
                    displayText = String.Format("{0} {1}{2}", displayText, ControlChars.Back, Me.txtQualificationTiming.Text)

                    hiddenText = Me.txtQualificationName.Text.Trim

                    ' An existing row is moved to the top of the display list even if unchanged,
                    ' matching the hidden list move below. Its ID is read from field 0 of the
                    ' hidden row still at selectIndex, because the hidden list has not been moved
                    ' yet at this point.
                    If -1 < selectIndex Then
                        ' 隠しリスト（lstQualificationID）と同じく、変わらなくても一番上へ移す
                            Me.lstQualification.Items.RemoveAt(selectIndex)
                            Me.lstQualification.Items.Insert(0, displayText)
                        splitStrings = Me.lstQualificationID.Items(selectIndex).ToString.Split(ControlChars.Back)
                        qualificationID = CType(splitStrings(0), Decimal)
                    Else
                        ' For a name not yet listed, the ID is looked up through mtQualificationB.
                        ' When GetQualificationID returns -1, Insert is called with the name and
                        ' the ID variable before the row is shown.
                        qualification = New mtQualificationB
                        qualificationID = qualification.GetQualificationID(hiddenText)
                        If qualificationID = -1 Then
                            insertCount = qualification.Insert(hiddenText, qualificationID)
                        End If

                        Me.lstQualification.Items.Insert(0, displayText)
                    End If

                    ' Slashes are dropped for the hidden row, so "2010/04" is stored as "201004".
                    ' The timing comparison below uses this form.
                    timing = Me.txtQualificationTiming.Text.Replace("/", String.Empty)

                    ' Hidden row fields are 0 ID, 1 timing and 2 name, and the state is appended
                    ' as field 3. With ID 12 and timing 2010/04 this is 12[Back]201004[Back]name.
                    displayText = String.Format("{1}{0}{2}{0}{3}", ControlChars.Back, qualificationID, timing, hiddenText)

                    ' For an existing row, the hidden entry is rebuilt with a state and moved from
                    ' selectIndex to index 0. This is the same move made on the display list, so
                    ' both lists stay aligned.
                    If -1 < selectIndex Then

                        splitStrings = Me.lstQualificationID.Items(selectIndex).ToString.Split(ControlChars.Back)
                        ' The existing hidden row's state decides the new state. Added and
                        ' Modified are kept as they are, and Unchanged becomes Modified only when
                        ' the timing differs.
                        Select Case CType([Enum].Parse(GetType(DataRowState), splitStrings(3)), DataRowState)

                            Case DataRowState.Added, DataRowState.Modified
                                ' The state is kept and appended as the fourth field, after ID,
                                ' timing and name, so a stored row is not inserted again.
                                displayText = String.Format("{1}{0}{2}", ControlChars.Back, displayText, splitStrings(3))

                            Case DataRowState.Unchanged
                                ' For example, a stored Unchanged row with timing 201004
                                ' re-entered as 2011/04 compares "201104" with "201004" and
                                ' becomes Modified. Re-entered as 2010/04, it stays Unchanged.
                                If Not timing.Equals(splitStrings(1)) Then      '開始時期が変更されている場合
                                    displayText = String.Format("{1}{0}{2}", ControlChars.Back, displayText, DataRowState.Modified.ToString)
                                Else
                                    displayText = String.Format("{1}{0}{2}", ControlChars.Back, displayText, DataRowState.Unchanged.ToString)
                                End If

                        End Select

                        'Hidden値をListboxから削除
                        Me.lstQualificationID.Items.RemoveAt(selectIndex)

                        '一番上にHidden値を表示
                        Me.lstQualificationID.Items.Insert(0, displayText)

                    Else
                        '一番上に表示
                        displayText = String.Format("{1}{0}{2}", ControlChars.Back, displayText, DataRowState.Added.ToString)

                        ' A new name that matches a row the user deleted earlier is taken back out
                        ' of lstQualificationDelete and marked Modified instead of Added. The
                        ' match is on field 2, the trimmed name.
                        For j As Integer = 0 To Me.lstQualificationDelete.Items.Count - 1
                            splitStrings = Me.lstQualificationDelete.Items(j).ToString.Split(ControlChars.Back)

                            If splitStrings(2).Equals(hiddenText) Then
                                qualificationID = CType(splitStrings(0), Decimal)
                                Me.lstQualificationDelete.Items.RemoveAt(j)

                                splitStrings = displayText.Split(ControlChars.Back)
                                ' Field 3 of the new hidden row holds the state. It is overwritten
                                ' and the fields are rejoined with Back.
                                splitStrings(3) = DataRowState.Modified.ToString
                                displayText = Join(splitStrings, ControlChars.Back)
                                Exit For
                            End If
                        Next

                        'Hidden値を一番上に表示
                        Me.lstQualificationID.Items.Insert(0, displayText)
                    End If


                    '次回のために値を削除
                    Me.txtQualificationName.Clear()
                    ' Inputs are cleared only after a row has been stored in both lists.
                    Me.txtQualificationTiming.Clear()
                Else
                    ShowExclamationMessage("取得年月の形式が正しくありません", FormTitle, 100)
                End If
            End If

            ' Focus returns to the name box after each click that raises no exception, including
            ' when inputs were missing or the date was rejected.
            Me.txtQualificationName.Focus()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            qualification = Nothing
            splitStrings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 資格削除ボタンイベントハンドラ
    ''' </summary>
    Private Sub btnQualificationDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualificationDelete.Click
        Dim selectIndex As Integer
        Dim splitStrings() As String

        Try

            ' The display row is removed first; the hidden row at the same index is then read for
            ' its state.
            selectIndex = Me.lstQualification.SelectedIndex
            If 0 <= selectIndex Then
                Me.lstQualification.Items.RemoveAt(selectIndex)

                splitStrings = Me.lstQualificationID.Items(selectIndex).ToString.Split(ControlChars.Back)
                ' A row still Added was never stored, so it is simply dropped. Unchanged or
                ' Modified rows are relabelled Deleted and moved to the top of
                ' lstQualificationDelete, where btnQualificationEntry_Click can find them again by
                ' name.
                Select Case CType([Enum].Parse(GetType(DataRowState), splitStrings(3)), DataRowState)
                    Case DataRowState.Added
                        Me.lstQualificationID.Items.RemoveAt(selectIndex)

                    Case DataRowState.Unchanged, DataRowState.Modified
                        splitStrings(3) = DataRowState.Deleted.ToString
                        Me.lstQualificationID.Items.RemoveAt(selectIndex)
                        Me.lstQualificationDelete.Items.Insert(0, Join(splitStrings, ControlChars.Back))

                End Select

            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            splitStrings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 資格検索ボタンクリック
    ''' </summary>
    Private Sub btnQualificationSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualificationSearch.Click
        Dim result As DialogResult
        Dim orderby As String

        Try

            ' Search results are ordered by QualificationID ascending.
            orderby = String.Format("{0} ASC", "QualificationID")
            Using searchDialog As New SearchForm
                ' ShowDialog receives a title, the table mtQualification, the QualificationName
                ' display column, the QualificationID key column and the order. The Using block
                ' disposes the dialog after the result is read.
                result = searchDialog.ShowDialog("資格", "mtQualification", New String() {"QualificationName"}, New String() {"QualificationID"}, orderby)
                Select Case result
                    ' On OK, the picked name fills the name box and focus moves to the timing box.
                    ' Any other result leaves the name box as it was and refocuses it.
                    Case Windows.Forms.DialogResult.OK
                        Me.txtQualificationName.Text = searchDialog.SelectedText
                        Me.txtQualificationTiming.Focus()
                    Case Else
                        Me.txtQualificationName.Focus()
                End Select
            End Using

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try

    End Sub

    ''' <summary>
    ''' 資格履歴Listbox　ダブルクリック
    ''' </summary>
    Private Sub lstQualificationInfo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstQualification.DoubleClick
        If 0 <= Me.lstQualification.SelectedIndex Then
            ' Double-click reuses the edit menu item.
            Me.tsmiQualificationEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 資格コンテキストメニューイベントハンドラ
    ''' </summary>
    Private Sub cmsQualification_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsQualification.Opening
        ' Edit and delete are enabled only while a row is selected.
        Me.tsmiQualificationEdit.Enabled = 0 <= Me.lstQualification.SelectedIndex
        Me.tsmiQualificationDelete.Enabled = 0 <= Me.lstQualification.SelectedIndex
    End Sub

    ''' <summary>
    ''' 資格履歴　変更メニュー選択
    ''' </summary>
    Private Sub tsmiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiQualificationEdit.Click
        Dim displayText As String
        Dim splitStrings() As String

        Try

            ' With no selection, Items(-1) throws and the Catch shows the message.
            displayText = Me.lstQualification.Items(Me.lstQualification.SelectedIndex).ToString

            ' Display rows have only two parts, padded name and timing, and the hidden ID row is
            ' not read here. Saving again with the same name updates this row in place of adding
            ' one.
            splitStrings = displayText.Split(ControlChars.Back)
            Me.txtQualificationName.Text = splitStrings(0).Trim
            Me.txtQualificationTiming.Text = splitStrings(1).Trim

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 資格履歴　削除メニュー選択
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiQualificationDelete.Click
        ' Menu delete goes through the button so the state bookkeeping in
        ' btnQualificationDelete_Click applies.
        Me.btnQualificationDelete.PerformClick()
    End Sub

    ''' <summary>
    '''  資格履歴　全削除メニュー選択
    ''' </summary>
    Private Sub tsmiAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiQualificationAllDelete.Click
        Dim i As Integer
        Try

            ' BeginUpdate holds off repainting while rows are removed one by one. EndUpdate in
            ' Finally resumes it even after an error.
            Me.lstQualification.BeginUpdate()

            Dim j As Integer
            j = Me.lstQualification.Items.Count - 1
            ' Rows are taken from last to first, so removing index i never shifts the rows still
            ' to be visited. Each row goes through btnQualificationDelete_Click, so stored rows
            ' end up in lstQualificationDelete instead of being cleared as the school and company
            ' lists are.
            For i = j To 0 Step -1
                Me.lstQualification.SelectedIndex = i
                Me.btnQualificationDelete.PerformClick()
            Next

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            Me.lstQualification.EndUpdate()
        End Try
    End Sub
#End Region

#Region "作業履歴イベント"
    ''' <summary>
    ''' 作業履歴登録ボタンClickイベントハンドラ
    ''' </summary>
    Private Sub btnWorkEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkHistoryEntry.Click
        ' Work rows pair lstWorkHistory display rows with lstWorkHistoryID, which holds the
        ' trimmed work class at the same index.
        Dim selectIndex As Integer
        Dim displayText As String = String.Empty
        Dim qualificationID As Decimal = -1
        Dim splitStrings() As String
        Dim sql As String = String.Empty
        Dim hiddenText As String = String.Empty
        Dim timing As String = String.Empty

        selectIndex = -1
        Try

            ' Both the work class and the timing must be non-empty.
            If Me.cboWorkClass.Text <> String.Empty _
            AndAlso Me.txtWorkTiming.Text <> String.Empty Then

                ' Unlike the other panels, the timing is checked as a full date exactly as typed,
                ' with no "/01" appended.
                If IsDate(Me.txtWorkTiming.Text) Then

                    ' The work class is padded to 12 characters. Matching on this prefix allows
                    ' one row per work class.
                    displayText = StringUtility.PadRight(Me.cboWorkClass.Text.Trim, 12, " "c)

                    For i As Integer = 0 To Me.lstWorkHistory.Items.Count - 1
                        If Me.lstWorkHistory.Items(i).ToString.StartsWith(displayText) Then
                            selectIndex = i
                            Exit For
                        End If
                    Next

                    ' Two parts: padded class, a space, Back, then the timing as typed;
                    ' tsmiWorkHistoryEdit_Click splits them back apart.
                    displayText = String.Format("{0} {1}{2}", displayText, ControlChars.Back, Me.txtWorkTiming.Text)

                    hiddenText = Me.cboWorkClass.Text.Trim

                    ' The matched row is replaced and moved to index 0 in both lists only when its
                    ' text changed.
                    If -1 < selectIndex Then
                        If Not Me.lstWorkHistory.Items(selectIndex).Equals(displayText) Then
                            Me.lstWorkHistory.Items.RemoveAt(selectIndex)
                            Me.lstWorkHistoryID.Items.RemoveAt(selectIndex)

                            '一番上に表示
                            Me.lstWorkHistory.Items.Insert(0, displayText)
                            Me.lstWorkHistoryID.Items.Insert(0, hiddenText)
                        End If


                    Else
                        '一番上に表示
                        Me.lstWorkHistory.Items.Insert(0, displayText)
                        Me.lstWorkHistoryID.Items.Insert(0, hiddenText)

                    End If

                    '次回のために値を削除
                    Me.txtWorkTiming.Clear()
                    ' The class and timing inputs are cleared for the next entry.
                    Me.cboWorkClass.Text = String.Empty

                End If

            Else
                ShowExclamationMessage("取得年月の形式が正しくありません", FormTitle, 100)
            End If

            ' Focus goes back to the work class box after each click that raises no exception.
            Me.cboWorkClass.Focus()

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            splitStrings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 作業履歴削除ClickEventHandler
    ''' </summary>
    Private Sub btnWorkDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkHistoryDelete.Click
        Dim selectIndex As Integer
        Dim splitStrings() As String

        Try

            ' The same index is removed from both lists to keep lstWorkHistoryID aligned; -1 means
            ' no selection.
            selectIndex = Me.lstWorkHistory.SelectedIndex
            If 0 <= selectIndex Then
                Me.lstWorkHistory.Items.RemoveAt(selectIndex)
                Me.lstWorkHistoryID.Items.RemoveAt(selectIndex)
            End If

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            splitStrings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 作業履歴　ダブルクリック
    ''' </summary>
    Private Sub lstWorkHistory_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWorkHistory.DoubleClick
        If 0 <= Me.lstWorkHistory.SelectedIndex Then
            ' Double-click reuses the edit menu item.
            Me.tsmiWorkHistoryEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' ContextMenuOpeningイベントハンドラ
    ''' </summary>
    Private Sub cmsWorkHistory_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsWorkHistory.Opening
        ' Edit and delete are enabled only while a row is selected.
        Me.tsmiWorkHistoryEdit.Enabled = 0 <= Me.lstWorkHistory.SelectedIndex
        Me.tsmiWorkHistoryDelete.Enabled = 0 <= Me.lstWorkHistory.SelectedIndex
    End Sub

    ''' <summary>
    ''' 作業履歴編集Eventハンドラ
    ''' </summary>
    Private Sub tsmiWorkHistoryEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWorkHistoryEdit.Click
        Dim displayText As String
        Dim splitStrings() As String

        Try

            ' A missing selection makes Items(-1) throw, which the Catch shows as a message.
            displayText = Me.lstWorkHistory.Items(Me.lstWorkHistory.SelectedIndex).ToString

            ' Part 0 is the padded work class and part 1 the timing; Trim removes the padding and
            ' the separator space.
            splitStrings = displayText.Split(ControlChars.Back)
            Me.cboWorkClass.Text = splitStrings(0).Trim
            Me.txtWorkTiming.Text = splitStrings(1).Trim

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 作業履歴削除Eventハンドラ
    ''' </summary>
    Private Sub tsmiWorkHistoryInfoDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWorkHistoryDelete.Click
        ' Menu delete goes through the delete button handler.
        Me.btnWorkHistoryDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' 作業履歴　全削除Eventハンドラ
    ''' </summary>
    Private Sub tsmiWorkHistoryAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWorkHistoryAllDelete.Click
        Dim i As Integer
        Try

            Me.lstWorkHistory.BeginUpdate()

            Dim j As Integer
            j = Me.lstWorkHistory.Items.Count - 1
            ' Each row is selected from last to first and removed through the delete button, so
            ' both lists shrink together without index shifts.
            For i = j To 0 Step -1
                Me.lstWorkHistory.SelectedIndex = i
                Me.btnWorkHistoryDelete.PerformClick()
            Next

        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            Me.lstWorkHistory.EndUpdate()
        End Try
    End Sub
#End Region


#Region "ControlのEnterイベントハンドラー"
    ''' <summary>
    ''' Controlが選択されたとき、ポップアップヘルプ表示領域に表示する
    ''' </summary>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Enter _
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
                                                                        , btnEsc.Enter _
                                                                        , txtEmployeeNo.Enter _
                                                                        , txtEmploymentClassName.Enter _
                                                                        , btnEmploymentClassSearch.Enter _
                                                                        , txtFamilyNameKana.Enter _
                                                                        , txtFirstNameKana.Enter _
                                                                        , txtFirstName.Enter _
                                                                        , txtFamilyName.Enter _
                                                                        , flpSex.Enter _
                                                                        , txtBirthday.Enter _
                                                                        , txtBirthdayYear.Enter _
                                                                        , txtBirthdayEra.Enter _
                                                                        , txtBirthdayMonth.Enter _
                                                                        , txtBirthdayDay.Enter _
                                                                        , txtPrefecture.Enter _
                                                                        , txtAddressNO.Enter _
                                                                        , txtCity.Enter _
                                                                        , txtAddressOther.Enter _
                                                                        , txtZipCode.Enter _
                                                                        , txtMailAddress.Enter _
                                                                        , txtPortableMailAddress.Enter _
                                                                        , txtTelephone.Enter _
                                                                        , txtPortablephone.Enter _
                                                                        , btnReference.Enter _
                                                                        , cboWorkClass.Enter _
                                                                        , txtWorkTiming.Enter _
                                                                        , lstWorkHistory.Enter _
                                                                        , btnWorkHistoryEntry.Enter _
                                                                        , btnWorkHistoryDelete.Enter _
                                                                        , txtSchoolTiming.Enter _
                                                                        , txtSchoolName.Enter _
                                                                        , cboSchoolClass.Enter _
                                                                        , btnSchoolHistoryDelete.Enter _
                                                                        , btnSchoolHistoryEntry.Enter _
                                                                        , lstSchoolHistory.Enter _
                                                                        , lstQualification.Enter _
                                                                        , txtQualificationTiming.Enter _
                                                                        , txtQualificationName.Enter _
                                                                        , btnQualificationDelete.Enter _
                                                                        , btnQualificationEntry.Enter _
                                                                        , btnQualificationSearch.Enter _
                                                                        , lstCompanyHistory.Enter _
                                                                        , txtCompanyTiming.Enter _
                                                                        , txtCompanyName.Enter _
                                                                        , cboCompanyClass.Enter _
                                                                        , btnCompanyHistoryDelete.Enter _
                                                                        , btnCompanyHistoryEntry.Enter

        ' Each handled sender is a Control, so the cast holds. The status strip shows the tooltip
        ' text ttipDescription has for that control, and GetToolTip returns an empty string when
        ' none is set.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))

    End Sub
#End Region

End Class
