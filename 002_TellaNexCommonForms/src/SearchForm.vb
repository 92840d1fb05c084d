' Shows a modal picker that lists the rows of one business table and returns the row the user
' chooses. The caller passes the table names, the display and value columns and a sort order to
' the ShowDialog overload, which stores them before the form loads. On load, GetTableData fetches
' the rows by reflection, fills the list box with display strings, and fills m_value with a value
' string at the same index. Choosing a row copies both strings, sets the result to OK and closes
' the form, so SelectedText and SelectedValue are meant to be read only after OK is returned.
Imports System.Text
Imports System.ComponentModel

Imports SD = TellaNex.Define.Define
Imports Smart.Common.ClassLibrary

Partial Public Class SearchForm
    Inherits Smart.Common.InheritFormLibrary.BaseForm

#Region "ローカル変数(フォーム内共通)"
    '****************************************************************************************************
    ' ローカル変数(フォーム内共通)
    '****************************************************************************************************
    '--- 選択値
    Private m_selectedText As String
    '--- 選択値
    Private m_selectedValue As String
    '--- テーブル論理名称
    Private m_tableLogName As String
    '--- テーブル物理名称
    Private m_tablePhyName As String
    '--- テーブル表示項目
    Private m_displayMember() As String
    '--- テーブル取得項目
    Private m_valueMember() As String
    '--- 並べ替え順
    Private m_sort As String
    '--- コード情報
    Private m_value As New Collections.ArrayList
    '--- 戻り値
    Private m_dialogResult As DialogResult = Windows.Forms.DialogResult.Cancel
#End Region

#Region "プロパティ"
    '****************************************************************************************************
    ' プロパティ
    '****************************************************************************************************
    '--- フォームタイトルのGetプロパティ
    <Description("フォームのタイトルです。"), Category("その他")> _
    Public ReadOnly Property FormTitle() As String
        Get
            Return Me.lblFormTitle.Text
        End Get
    End Property

    '--- 選択値
    Public ReadOnly Property SelectedText() As String
        Get
            ' m_selectedText is assigned only when a row is chosen, so this is read after
            ' ShowDialog returns OK; before that the field is Nothing.
            Return Me.m_selectedText.Trim
        End Get
    End Property

    '--- 選択値
    Public ReadOnly Property SelectedValue() As String
        Get
            Return Me.m_selectedValue.Trim
        End Get
    End Property
#End Region

#Region "メソッド"
    '****************************************************************************************************
    ' オーバーロード
    '****************************************************************************************************
    Public Overloads Function ShowDialog(ByVal tableLogName As String, ByVal tablePhyName As String, ByVal displayMemberArray() As String, ByVal valueMemberArray() As String, ByVal sort As String) As DialogResult
        ' These fields must be set before MyBase.ShowDialog, because the Load handler reads them
        ' while the dialog opens.
        Me.m_tableLogName = tableLogName
        Me.m_tablePhyName = tablePhyName
        Me.m_displayMember = displayMemberArray
        Me.m_valueMember = valueMemberArray
        Me.m_sort = sort
        MyBase.ShowDialog()
        ' This stays Cancel unless ssmiSelect_Click ran with a row selected, so closing the window
        ' any other way reports Cancel.
        Return Me.m_dialogResult
    End Function
#End Region

#Region "イベント処理"
    '****************************************************************************************************
    ' イベント処理
    '****************************************************************************************************
    '--- 画面ロード時
    Private Sub SearchForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = My.Application.Info.Title
            Me.lblFormTitle.Text = String.Format("{0}テーブル検索", Me.m_tableLogName)
            Me.ttipDescription.SetToolTip(Me.lstMasterData, "選択してください")
            ' A failure while loading, including one rethrown from GetTableData, is shown as a
            ' message here and the dialog still opens with whatever rows were added.
            Me.GetTableData()
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    '--- リストボックスダブルクリック時
    Private Sub lstMasterData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMasterData.DoubleClick
        ' A double-click goes through the menu item, so both actions share one selection path.
        Me.ssmiSelect.PerformClick()
    End Sub

    '--- リストボックス選択時
    Private Sub ssmiSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ssmiSelect.Click
        Try
            ' SelectedIndex is -1 when nothing is selected; then nothing happens and the dialog
            ' stays open.
            If 0 <= Me.lstMasterData.SelectedIndex Then
                Me.m_selectedText = Me.lstMasterData.SelectedItem.ToString
                ' This relies on m_value being filled in the same order as the list items, so the
                ' list index also indexes m_value.
                Me.m_selectedValue = Me.m_value.Item(Me.lstMasterData.SelectedIndex).ToString

                'ダイアログボックスの戻り値を返し戻る
                Me.m_dialogResult = DialogResult.OK
                Me.Close()
            End If
            '--- 例外処理
        Catch ex As Exception
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

    '--- 各コントロールのツールチップ
    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ttipDescription.Popup
        ' The balloon is suppressed and its text goes to the status strip instead.
        e.Cancel = True
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(e.AssociatedControl)
    End Sub

    '--- 各コントロールのEnter
    Private Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMasterData.Enter
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub
#End Region

#Region "内部処理"
    '****************************************************************************************************
    ' 内部処理
    '****************************************************************************************************
    '--- データ取得
    Private Sub GetTableData()
        Dim dt As DataTable = Nothing
        Dim dv As DataView = Nothing
        Dim dr As DataRow = Nothing
        Dim sbDisplay As New System.Text.StringBuilder
        Dim sbValue As New System.Text.StringBuilder
        Dim byteLength As Integer
        Dim maxByteLength As Integer
        Dim listIndex As Integer
        Dim displayMember() As String
        Dim methodParameters(0) As Object
        Dim methodParametersTypes(0) As Type

        ' displayMember starts as the caller's array, but the first ReDim Preserve copies it into
        ' a new array, so m_displayMember keeps its original length for the loops below.
        Try
            '--- 表示項目
            displayMember = Me.m_displayMember

            '--- テーブルに存在しないカラムを取得項目に追加
            If Me.m_valueMember IsNot Nothing Then
                For i As Integer = 0 To Me.m_valueMember.Length - 1
                    ' For example, display {"CODE"," ","NAME"} with value {"ID"} becomes {"CODE","
                    ' ","NAME","ID"}, so the Select call also fetches the value columns.
                    ReDim Preserve displayMember(Me.m_displayMember.Length + i)
                    displayMember(Me.m_displayMember.Length + i) = Me.m_valueMember(i)
                Next
            End If

            '--- DataBase Bクラス起動
            Dim dbclass As String = String.Format("{0}.{1}B", "TellaNex.Business", Me.m_tablePhyName)

            '--- メソッドのパラメータ設定
            methodParameters(0) = displayMember

            '--- メソッドの型設定
            methodParametersTypes(0) = GetType(String())

            '--- Selectメソッド起動
            dt = DirectCast(TellaNex.Business.DataBaseB.MethodInvoke(dbclass, "Select", methodParameters, methodParametersTypes), DataTable).Copy()

            ' Sorting the DefaultView fixes the list order, and the same view order is used to
            ' fill both the list box and m_value.
            dt.DefaultView.Sort = Me.m_sort
            dv = dt.DefaultView

            ' An empty result adds nothing and skips the rewrite of the longest item, which would
            ' otherwise index an empty list.
            If 0 < dv.Count Then
                For i As Integer = 0 To dv.Count - 1
                    sbDisplay.Remove(0, sbDisplay.Length)
                    sbValue.Remove(0, sbValue.Length)
                    dr = dv(i).Row

                    '--- 設定された表示項目を選択されたカラム数分処理
                    For j As Integer = 0 To Me.m_displayMember.Length - 1
                        ' A display entry that is a column adds that column's value. An entry made
                        ' only of whitespace is added as a literal separator, and any other entry
                        ' is dropped, so {"CODE"," ","NAME"} gives "001 Apple".
                        If dt.Columns.Contains(Me.m_displayMember(j)) Then
                            'テーブルに存在するカラム
                            sbDisplay.Append(dr(Me.m_displayMember(j)))
                        ElseIf Me.m_displayMember(j).ToString.Trim = String.Empty Then
                            '区切り文字
                            sbDisplay.Append(Me.m_displayMember(j))
                        End If
                    Next

                    '--- 設定された値の項目を選択されたカラム数分処理
                    If Me.m_valueMember IsNot Nothing Then
                        ' Value columns are joined with no separator, so value {"ID","SUB"} with 5
                        ' and 2 gives "52".
                        For j As Integer = 0 To Me.m_valueMember.Length - 1
                            If dt.Columns.Contains(Me.m_valueMember(j)) Then
                                'テーブルに存在するカラム
                                sbValue.Append(dr(Me.m_valueMember(j)))
                            End If
                        Next
                    End If

                    '--- 表示項目の長さを取得
                    byteLength = StringUtility.GetByteLength(sbDisplay.ToString)

                    '--- 最大文字列長を更新
                    If maxByteLength < byteLength Then
                        ' The strict comparison keeps the first of several equally long entries,
                        ' and listIndex stays 0 if every entry measures zero bytes.
                        maxByteLength = byteLength
                        listIndex = i
                    End If

                    '--- 表示項目を設定
                    Me.lstMasterData.Items.Add(sbDisplay.ToString)

                    '--- 値項目を設定
                    Me.m_value.Add(sbValue.ToString)
                Next

                '--- 最大文字列長の項目を再設定する
                Me.lstMasterData.Items(listIndex) = Me.lstMasterData.Items(listIndex).ToString
            End If
        Catch ex As Exception
            ' The exception goes up to SearchForm_Load, which displays it.
            Throw

        Finally
            '--- オブジェクトの解放
            If dt IsNot Nothing Then
                ' dv is dt's DefaultView, so both belong to the same table and are released
                ' together here.
                dt.Dispose()
                dt = Nothing
            End If
            If dv IsNot Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
            sbDisplay = Nothing
            sbValue = Nothing
            methodParameters = Nothing
            methodParametersTypes = Nothing
            displayMember = Nothing
        End Try
    End Sub
#End Region

End Class
