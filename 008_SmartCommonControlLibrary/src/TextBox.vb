' Gives a plain text box the same input history, Enter-time caret placement and edit snapshot as
' the library's masked text box. History is held newest first in inputCollection. OnEnter derives
' a log path from the startup folder, form name and control name and loads it once. OnLeave pushes
' non-blank text to the front, trims to InputLogKeepLimitxCounts, redraws the linked ListBox and,
' when InputLogSave is True, rewrites the file. Unlike the masked version, no mask-completeness
' check gates recording.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Text


''' <summary>
''' The log path depends only on form name and control name, so two controls sharing both names read
''' and overwrite one file.
''' </summary>
Public Class TextBox

#Region "プロパティ"

    ''' <summary>入力履歴の出力最大数-1：無制限</summary>
    Private _inputLogKeepLimitxCounts As Integer = -1

    ''' <summary>入力履歴の制限保持数を指定します。
    ''' -1：保持しない、0：無制限</summary>
    <DefaultValue(GetType(Integer), "-1"), _
    Category("入力履歴"), _
    Description("入力履歴の制限保持数を指定します。" + vbCrLf + "-1：保持しない、0：無制限")> _
    Public Property InputLogKeepLimitxCounts() As Integer
        Get
            Return Me._inputLogKeepLimitxCounts
        End Get
        Set(ByVal Value As Integer)
            ' Read only through -1 < value and 0 < value: any negative disables history, 0 keeps
            ' everything, and a positive value caps the list.
            Me._inputLogKeepLimitxCounts = Value
        End Set
    End Property

    ''' <summary>入力履歴の出力ListBox名</summary>
    Private _inputLogOutputListBox As System.Windows.Forms.ListBox


    ''' <summary>入力履歴を出力するリストボックスを指定します。
    ''' (なし)：出力しない</summary>
    <DefaultValue(GetType(System.Windows.Forms.ListBox), "Nothing"), _
    Category("入力履歴"), _
    Description("入力履歴を出力するリストボックスを指定します。" + vbCrLf + "(なし)：出力しない")> _
    Public Property InputLogOutputListBox() As System.Windows.Forms.ListBox
        Get
            Return Me._inputLogOutputListBox
        End Get
        Set(ByVal Value As System.Windows.Forms.ListBox)
            Me._inputLogOutputListBox = Value
        End Set
    End Property

    ''' <summary>入力履歴保存有無0：しない、1：する</summary>
    Private _inputLogSave As Boolean = False

    ''' <summary>フォームが閉じられる時に入力履歴を保存するかどうかを指定します。
    ''' True：保存する、False：保存しない</summary>
    <DefaultValue(GetType(Boolean), "False"), _
    Category("入力履歴"), _
    Description("フォームが閉じられる時に入力履歴を保存するかどうかを指定します。" + vbCrLf + "True：保存する、False：保存しない")> _
    Public Property InputLogSave() As Boolean
        Get
            Return Me._inputLogSave
        End Get
        Set(ByVal Value As Boolean)
            ' Controls both the one-time load in OnEnter and the rewrite after each recorded
            ' Leave.
            Me._inputLogSave = Value
        End Set
    End Property

    ''' <summary>入力履歴出力ファイル名</summary>
    Private _inputLogSavePath As String = System.String.Empty

    <Browsable(False)> _
    ReadOnly Property InputLogSavePath() As String
        Get
            Return Me._inputLogSavePath
        End Get
    End Property

    ''' <summary>エラー時の背景色</summary>
    Private _errorBackColor As System.Drawing.Color = Color.Yellow

    ''' <summary>エラー時の背景色を指定します。</summary>
    <DefaultValue(GetType(System.Drawing.Color), "Yellow"), _
    Category("表示"), _
    Description("エラー時の背景色を指定します。")> _
    Public Property ErrorBackColor() As System.Drawing.Color
        Get
            Return Me._errorBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._errorBackColor = Value
        End Set
    End Property

    ''' <summary>初期背景色</summary>
    Private _preBackColor As System.Drawing.Color

    <Browsable(False)> _
    ReadOnly Property PreBackColor() As System.Drawing.Color
        Get
            Return Me._preBackColor
        End Get
    End Property

    ''' <summary>Enter時のフォーカス位置</summary>
    Private _focusPosition As Integer = 0

    ''' <summary>Enter時のフォーカス位置を指定します。
    ''' 文字数を超える場合は後尾に設定されます。</summary>
    <Description("Enter時のフォーカス位置を指定します。" + vbCrLf + "文字数を超える場合は後尾に設定されます。"), _
    DefaultValue(GetType(Integer), "0"), _
    Category("動作")> _
    Public Property FocusPosition() As Integer
        Get
            Return Me._focusPosition
        End Get
        Set(ByVal Value As Integer)
            ' OnEnter uses Math.Max for negatives and the text length as a ceiling: for "abc", 2
            ' gives index 2, 10 gives 3 and -1 gives 0.
            Me._focusPosition = Value
        End Set
    End Property

    ''' <summary>Enter時全選択</summary>
    Private _allSelected As Boolean = False

    ''' <summary>Enter時に全選択するかどうかを指定します。
    ''' True：全選択、False：全選択しない</summary>
    <Description("Enter時に全選択するかどうかを指定します。" + vbCrLf + "True：全選択、False：全選択しない"), _
    DefaultValue(GetType(Boolean), "False"), _
    Category("動作")> _
    Public Property AllSelected() As Boolean
        Get
            Return Me._allSelected
        End Get
        Set(ByVal Value As Boolean)
            ' When True, OnEnter selects everything and FocusPosition is not used.
            Me._allSelected = value
        End Set
    End Property

    ''' <summary>入力履歴格納配列</summary>
    Private inputCollection As New System.Collections.ArrayList
    ''' <summary>入力履歴コントロール出力時のListBox識別文字</summary>
    Private Const InputLogSeparater As Char = Chr(9)

#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '(編集禁止)
        Me._preBackColor = MyBase.BackColor

        '追加編集部分を含める
    End Sub
#End Region

#Region "デリゲート"
    Private Delegate Sub MethodInvokerForTextBox(ByVal pTarget As TextBox)
#End Region

#Region "イベント処理"

    Private Sub TextBoxSelectAll(ByVal ctrl As TextBox)
        If ctrl Is Nothing Then Exit Sub
        ctrl.SelectAll()
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)

        '初期化
        If Not Me.TopLevelControl Is Nothing AndAlso _
            Not Me.FindForm Is Nothing Then
            If Me.InputLogSave AndAlso _
               Me._inputLogSavePath = System.String.Empty AndAlso _
               (-1 < Me.InputLogKeepLimitxCounts) Then

                'フォーム名を取得
                Me._inputLogSavePath = System.String.Format("{0}\InputLog\{1}\{2}.log", _
                    System.Windows.Forms.Application.StartupPath, _
                     Me.FindForm.Name, _
                     Me.Name)

                '入力履歴のリストを取得
                ReadInputLog()

            End If

            If Not Me.InputLogOutputListBox Is Nothing Then
                If -1 < Me.InputLogKeepLimitxCounts Then
                    Me.InputLogOutputListBox.Visible = True
                Else
                    Me.InputLogOutputListBox.Visible = False
                End If
            End If

        End If

        '入力履歴表示
        ReDisplay()

        ' The selection is posted rather than run now, so it happens once the current focus
        ' processing has finished.
        If AllSelected = True Then
            'Enter時全選択
            Me.BeginInvoke(New MethodInvokerForTextBox(AddressOf TextBoxSelectAll), New Object() {Me})
        Else 'フォーカス位置設定
            If Me.FocusPosition < Me.Text.Length Then Me.SelectionStart = Math.Max(Me.FocusPosition, 0) Else Me.SelectionStart = Me.Text.Length
        End If

    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        MyBase.OnLeave(e)

        ' Only blank text is skipped here, with no mask check. The untrimmed Text is stored, and
        ' an equal entry already present moves to the front instead of being duplicated.
        If -1 < Me.InputLogKeepLimitxCounts AndAlso Me.Text.Trim() <> System.String.Empty Then

            '入力履歴に追加
            'すでに入力されている場合で削除
            If Me.inputCollection.Contains(Me.Text) Then Me.inputCollection.Remove(Me.Text)

            '先頭に追加
            Me.inputCollection.Insert(0, Me.Text)

            ' Each Leave drops at most the single oldest entry: limit 2 and [z, y, x] after the
            ' insert leaves [z, y].
            If 0 < Me.InputLogKeepLimitxCounts Then
                '最大値を超える場合は削除
                If Me.InputLogKeepLimitxCounts < Me.inputCollection.Count Then _
                    Me.inputCollection.RemoveAt(Me.inputCollection.Count - 1)
            End If

            '再表示
            ReDisplay()

            ' The full list is written after every recorded Leave.
            If Me.InputLogSave Then
                '保存の場合
                WriteInputLog()
            End If
        End If
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>入力履歴の削除</summary>
    ''' <param name="index">削除するインデックス</param>
    Public Sub ClearInputLog(ByVal index As Integer)
        If Me.inputCollection Is Nothing Then Exit Sub
        ' 0 is the newest entry; a bad index throws from ArrayList, and the file is left as it
        ' was.
        Me.inputCollection.RemoveAt(index)
        Me.ReDisplay()
    End Sub

    ''' <summary>入力履歴の削除</summary>
    Public Sub ClearInputLog()
        If Me.inputCollection Is Nothing Then Exit Sub
        ' Only memory and the ListBox are cleared; the file keeps the old history until the next
        ' recorded Leave.
        Me.inputCollection.Clear()
        Me.ReDisplay()
    End Sub

    ''' <summary>入力履歴の出力</summary>
    Protected Sub ReadInputLog()
        'ファイル入力
        Dim ex As Exception

        Try
            If System.IO.File.Exists(Me.InputLogSavePath) Then
                Using sr As New System.IO.StreamReader(Me.InputLogSavePath, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ' Reads just the first line, splits it on tabs and appends the pieces after
                    ' existing entries; nothing happens if the file is absent.
                    Me.inputCollection.AddRange(sr.ReadLine.Split(TextBox.InputLogSeparater))
                End Using
            End If

        Catch ex
            Throw
        End Try
    End Sub

    ''' <summary>入力履歴の保存</summary>
    Protected Sub WriteInputLog()
        'ファイル出力
        Try
            ' Reference test against the initial String.Empty instance: true only once OnEnter has
            ' assigned a built path.
            If Not Me.InputLogSavePath.ToString() Is System.String.Empty Then

                Dim dir As String = System.IO.Path.GetDirectoryName(Me.InputLogSavePath)
                If Not System.IO.Directory.Exists(dir) Then System.IO.Directory.CreateDirectory(dir)

                Using sw As New System.IO.StreamWriter(Me.InputLogSavePath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ' Overwrites the file with one tab-joined line, so [x, y] becomes x, tab, y,
                    ' which ReadInputLog splits back using the same Shift-JIS encoding.
                    sw.WriteLine(Join(CType(Me.inputCollection.ToArray(GetType(String)), String()), TextBox.InputLogSeparater))
                End Using

            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>出力先ListBoxに入力履歴の表示</summary>
    Private Sub ReDisplay()
        '出力先リストに表示

        Dim ex As Exception

        Try
            If Me.InputLogOutputListBox Is Nothing Then Exit Sub

            With Me.InputLogOutputListBox.Items
                ' Every refresh rebuilds the items from scratch, so the list mirrors
                ' inputCollection with the newest at the top.
                .Clear()
                .AddRange(CType(Me.inputCollection.ToArray(GetType(String)), String()))
            End With

        Catch ex
            Throw
        End Try
    End Sub

    Dim beforeValue As String = Nothing

    Public Sub KeepBeforeText()
        ' Snapshot for IsEditted; call it when the value to compare against has been loaded.
        beforeValue = Me.Text
    End Sub

    <Browsable(False)> _
    ReadOnly Property IsEditted() As Boolean
        Get
            ' Case-sensitive comparison; with no snapshot yet, beforeValue is Nothing, so
            ' IsEditted is True.
            If Me.Text.Equals(beforeValue) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

#End Region

End Class
