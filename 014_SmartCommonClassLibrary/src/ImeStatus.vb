''' <summary>
''' IME の変換状態
''' </summary>
''' <remarks>
''' IME が処理したキーは KeyDown が Keys.ProcessKey で届くため、スレッドのメッセージを見て
''' 変換中かどうかを判定します。
''' </remarks>
Public Class ImeStatus
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100

    Private m_isConversion As Boolean = False

    ''' <summary>
    ''' 変換状態が変わったときに発生します。
    ''' </summary>
    Public Event ConversionChanged As EventHandler

    Public Sub New()
        ' Registers with Application so that key downs are seen here before they reach any
        ' control.
        Application.AddMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' IME が変換中かどうか
    ''' </summary>
    Public ReadOnly Property IsConversion() As Boolean
        Get
            Return m_isConversion
        End Get
    End Property

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            ' A key down delivered as ProcessKey means the IME consumed it; the next key down of
            ' any other key ends the converting state.
            Dim isConversion As Boolean = (CType(m.WParam.ToInt32(), Keys) = Keys.ProcessKey)

            ' ConversionChanged fires only when the state changes, not once per key.
            If isConversion <> m_isConversion Then
                m_isConversion = isConversion
                RaiseEvent ConversionChanged(Me, EventArgs.Empty)
            End If
        End If
        ' メッセージはそのまま通す
        Return False
    End Function

End Class
