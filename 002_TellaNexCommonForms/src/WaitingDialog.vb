''' <summary>
''' 処理中の進捗を表示するダイアログ
''' </summary>
''' <remarks>ZipFileImport の取り込み中に表示されます。</remarks>
Public Class WaitingDialog

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="title">ダイアログのタイトル</param>
    Public Sub New(ByVal title As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text = title

    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 進捗バーの最大値を設定します
    ''' </summary>
    Public WriteOnly Property ProgressMaximum() As Integer
        Set(ByVal value As Integer)
            Me.pbProgress.Maximum = value
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 進捗バーを1つ進めます
    ''' </summary>
    Public Sub ProgressStep()
        Me.pbProgress.PerformStep()
    End Sub
#End Region

End Class
