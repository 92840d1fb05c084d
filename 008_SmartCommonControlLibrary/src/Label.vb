''' <summary>
''' Extends a label with a border choice that either passes through to the base Windows Forms border
''' or, for OwnerDraw, is painted by the control itself. The shadowing BorderStyle setter stores the
''' library value and translates it into the base property. It sends OwnerDraw to None so no base
''' frame competes with the painted one. BorderColor and BorderWidth are read only by OnPaint, and
''' every setter calls Refresh so a change shows at once.
''' </summary>
Public Class Label

#Region "プロパティ"
    Private _borderStyle As BorderStyles = BorderStyles.None

    <System.ComponentModel.Category("表示"), _
    System.ComponentModel.DefaultValue(GetType(Smart.Common.ControlLibrary.BorderStyles), "None"), _
    System.ComponentModel.Description("ラベルに表示される境界線を加えるかどうかを決定します。")> _
    Public Shadows Property BorderStyle() As Smart.Common.ControlLibrary.BorderStyles
        Get
            Return Me._borderStyle
        End Get
        Set(ByVal Value As Smart.Common.ControlLibrary.BorderStyles)
            Me._borderStyle = Value
            ' None and OwnerDraw both clear the base border; only the stored field tells them
            ' apart.
            Select Case Me._borderStyle
                Case Common.ControlLibrary.BorderStyles.None, _
                    Common.ControlLibrary.BorderStyles.OwnerDraw
                    MyBase.BorderStyle = Windows.Forms.BorderStyle.None
                Case Common.ControlLibrary.BorderStyles.FixedSingle
                    MyBase.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                Case Common.ControlLibrary.BorderStyles.Fixed3D
                    MyBase.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            End Select
            Me.Refresh()
        End Set
    End Property

    Private _borderColor As System.Drawing.Color = System.Drawing.Color.FromName("ControlText")

    <System.ComponentModel.Description("境界線の色です。" & vbCrLf & "BorderStyleプロパティがOwnerDrawの時に適用されます。"), _
     System.ComponentModel.Category("表示"), _
     System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "ControlText")> _
    Public Property BorderColor() As System.Drawing.Color
        Get
            Return Me._borderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._borderColor = Value
            Me.Refresh()
        End Set
    End Property

    Private _borderWidth As Single = 1

    <System.ComponentModel.DefaultValue(GetType(Single), "1"), _
     System.ComponentModel.Description("境界線の幅です。" & vbCrLf & "BorderStyleプロパティがOwnerDrawの時に適用されます。"), _
     System.ComponentModel.Category("表示")> _
    Public Property BorderWidth() As Single
        Get
            Return Me._borderWidth
        End Get
        Set(ByVal Value As Single)
            Me._borderWidth = Value
            Me.Refresh()
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '追加編集部分を含める
    End Sub
#End Region

#Region "イベント処理"
    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(pe)
        ' A pen is built on every paint from the current color and width; the default width of 1
        ' gives a one-pixel frame.
        Using myPen As New System.Drawing.Pen(Me.BorderColor, Me.BorderWidth)
            Try
                If Me.BorderStyle = Common.ControlLibrary.BorderStyles.OwnerDraw Then
                    ' Subtracting 1 keeps the right and bottom edges inside the client area: a
                    ' 100x20 label gets a rectangle at 0,0 that is 99 by 19, covering pixel
                    ' columns 0 to 99.
                    pe.Graphics.DrawRectangle(myPen, 0, 0, Me.Width - 1, Me.Height - 1)
                End If
            Catch
            End Try
        End Using
    End Sub
#End Region

End Class
