''' <summary>
''' Inside this namespace, the name ComboBox refers to this class, not the Windows Forms one.
''' </summary>
Public Class ComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' エラー時背景色
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("エラー時の背景色を指定します。"), _
        System.ComponentModel.DefaultValueAttribute(GetType(System.Drawing.Color), "Yellow"), _
        System.ComponentModel.CategoryAttribute("表示")> _
    Public Property ErrorBackColor() As System.Drawing.Color = System.Drawing.Color.Yellow

    ''' <summary>
    ''' エラー前背景色
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property PreBackColor() As System.Drawing.Color


    ''' <summary>
    ''' 説明
    ''' </summary>
    ''' <remarks></remarks>
    Private _description As String = String.Empty

    ''' <summary>
    ''' 編集チェック用変数
    ''' </summary>
    ''' <remarks></remarks>
    Private beforeValue As String = Nothing

    ''' <summary>
    ''' 編集されたか調査
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property IsEditted() As Boolean
        Get
            ' Until KeepBeforeText is called, beforeValue is Nothing, so Equals is False and
            ' the box reports itself edited. The comparison is ordinal and case-sensitive.
            If Me.Text.Equals(Me.beforeValue) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' PreBackColor keeps the BackColor seen at construction. Later BackColor changes do not
    ''' update it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します

        ' 既定の背景色の保持
        _preBackColor = MyBase.BackColor

    End Sub

    ''' <summary>
    ''' テキストを保持。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub KeepBeforeText()
        ' Sets the baseline that IsEditted compares against.
        Me.beforeValue = Me.Text

    End Sub


End Class
