' Links an input-history list box to whichever logging text control last received focus. On load,
' the form's control tree is walked and an Enter handler is attached to each TextBox or
' MaskedTextBox that keeps a log and names an output list box. Entering such a control makes it
' the target. Double-clicking the list or choosing Select copies the chosen entry into the target.
' Delete and Delete All clear the target's log entries. The list handlers depend on an earlier
' Enter, since the target starts as Nothing.
Imports Smart.Common.ControlLibrary
Public Class InputLogBaseForm
    ''' <summary>入力ログリスト連携対象のコントロール</summary>
    Private targetControl As Control

    ''' <summary>
    ''' <para>機能：フォーム初期ロード時の処理</para>
    ''' </summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        ' The base load runs first, then the hooks are attached once, starting from the form
        ' itself as the root container.
        MyBase.OnLoad(e)
        '他コントロールにフォーカスが移った時のイベント
        RelationEnterEvent(Me)
    End Sub

#Region "入力ログ関連の処理"
    ''' <summary> 
    ''' <para>機能：入力ログリストのダブルクリック処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub lstInputLog_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInputLog.DoubleClick
        ' SelectedIndex is -1 when nothing is selected, so SelectedItem is only read when an entry
        ' exists.
        If lstInputLog.SelectedIndex > -1 Then
            targetControl.Text = lstInputLog.SelectedItem.ToString()
            targetControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' <para>機能：入力ログコンテキストメニュー（選択）クリック処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub tsmiSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSelect.Click
        ' Behaves the same as the list double-click, so both paths fill and refocus the target
        ' identically.
        If lstInputLog.SelectedIndex > -1 Then
            targetControl.Text = lstInputLog.SelectedItem.ToString()
            targetControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' <para>機能：入力ログコンテキストメニュー（削除）クリック処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        If lstInputLog.SelectedIndex > -1 Then

            ' If no control has been entered yet, targetControl is Nothing and neither TypeOf test
            ' matches, so nothing is cleared.
            If TypeOf (targetControl) Is TextBox Then
                ' Passes the list position, so the removed log entry is the one at the selected
                ' row's index.
                CType(targetControl, TextBox).ClearInputLog(lstInputLog.SelectedIndex)
            ElseIf TypeOf (targetControl) Is MaskedTextBox Then
                CType(targetControl, MaskedTextBox).ClearInputLog(lstInputLog.SelectedIndex)
            End If

        End If
    End Sub

    ''' <summary>
    ''' <para>機能：入力ログコンテキストメニュー（全件削除）クリック処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub tsmiAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAllDelete.Click
        ' No selection is required here; the whole log of the current target is cleared.
        If TypeOf (targetControl) Is TextBox Then
            CType(targetControl, TextBox).ClearInputLog()
        ElseIf TypeOf (targetControl) Is MaskedTextBox Then
            CType(targetControl, MaskedTextBox).ClearInputLog()
        End If
    End Sub

    ''' <summary> 
    ''' <para>機能：入力ログタイトル表示制御処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub lstInputLog_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInputLog.VisibleChanged
        ' The title label follows the list's visibility, so hiding the list also hides its
        ' heading.
        lblInputLogTitle.Visible = lstInputLog.Visible
    End Sub

    ''' <summary>
    ''' <para>機能：ログリスト連携コントロールのEnterイベント処理</para>
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub InputLogKeepCotrol_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only controls hooked in RelationEnterEvent raise this, so the sender is always a
        ' Control.
        targetControl = DirectCast(sender, Control)
    End Sub

    ''' <summary>
    ''' <para>機能：ログリストに連携するコントロールを検索し、Enterイベントを設定する</para>
    ''' </summary>
    ''' <param name="ctrls">検査対象のControlコレクション</param>
    Private Sub RelationEnterEvent(ByVal ctrls As Control)
        Dim ctrl As Control
        Try
            ' Only direct children are scanned here; nested controls are reached through the
            ' recursive call for containers.
            For Each ctrl In ctrls.Controls

                If TypeOf (ctrl) Is TextBox Then
                    'ログ保持件数が-1より大きく、出力先リストがある場合は、リストに連携
                    If CType(ctrl, TextBox).InputLogKeepLimitxCounts > -1 AndAlso _
                        CType(ctrl, TextBox).InputLogOutputListBox IsNot Nothing Then
                        ' A limit of 0 still qualifies, because only -1 or lower excludes the
                        ' control from linking.
                        AddHandler ctrl.Enter, AddressOf InputLogKeepCotrol_Enter
                    End If
                ElseIf TypeOf (ctrl) Is MaskedTextBox Then
                    'ログ保持件数が-1より大きく、出力先リストがある場合は、リストに連携
                    If CType(ctrl, MaskedTextBox).InputLogKeepLimitxCounts > -1 AndAlso _
                       CType(ctrl, MaskedTextBox).InputLogOutputListBox IsNot Nothing Then
                        AddHandler ctrl.Enter, AddressOf InputLogKeepCotrol_Enter
                    End If

                ElseIf TypeOf (ctrl) Is GroupBox OrElse _
                     TypeOf (ctrl) Is FlowLayoutPanel OrElse _
                     TypeOf (ctrl) Is Panel OrElse _
                     TypeOf (ctrl) Is SplitContainer OrElse _
                     TypeOf (ctrl) Is TabControl OrElse _
                     TypeOf (ctrl) Is TableLayoutPanel Then
                    ' TabPage and SplitterPanel derive from Panel, so tab pages and split panels
                    ' are also searched at this level.
                    RelationEnterEvent(ctrl)
                    Continue For
                End If

            Next ctrl
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        Finally
            ctrl = Nothing
        End Try
    End Sub
#End Region
End Class
