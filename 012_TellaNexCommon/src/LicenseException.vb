Option Strict On

Imports System

Partial Public Class Exceptions

    ''' <summary>
    ''' Carries only a message. Message is overridden to return the stored text, because the
    ''' base constructor is never given it.
    ''' </summary>
    Public Class LicenseException
        Inherits ArgumentException

        Private _message As String
        Public Overrides ReadOnly Property Message() As String
            Get
                Return Me._message
            End Get
        End Property

        ''' <summary>
        ''' Initializes a new instance of the LicenseException class .
        ''' </summary>
        ''' <param name="message">エラーメッセージの文字列</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal message As String)
            Me._message = message
        End Sub

    End Class

End Class
