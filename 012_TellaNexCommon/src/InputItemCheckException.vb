Option Strict On

Imports System
Imports System.Windows.Forms

Partial Public Class Exceptions

    ''' <summary>
    ''' A validation failure tied to the control that failed, so the caller can show the message
    ''' and move focus to that control.
    ''' </summary>
    Public Class InputItemCheckException
        Inherits ArgumentException

        ''' <summary>
        ''' エラーのあったコントロールの参照を取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _errorControl As Control
        ''' <summary>
        ''' This is the control passed to the constructor. CheckGreater passes the From-side
        ''' control, not the To-side one.
        ''' </summary>
        Public ReadOnly Property ErrorControl() As Control
            Get
                Return Me._errorControl
            End Get
        End Property

        ''' <summary>
        ''' Initializes a new instance of the InputItemCheckException class .
        ''' </summary>
        ''' <param name="ctrl">エラーのあったコントロールの参照</param>
        ''' <param name="message">エラーメッセージの文字列</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal ctrl As Control, ByVal message As String)
            MyBase.New(message)
            Me._errorControl = ctrl
        End Sub

    End Class

End Class
