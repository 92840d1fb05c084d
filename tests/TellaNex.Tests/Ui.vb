''' <summary>Drives screens as a user does: finds controls by name and presses buttons.</summary>
Friend Module Ui

    ''' <summary>
    ''' Searches the whole control tree by name and takes the first match. No match throws
    ''' IndexOutOfRangeException, and a control of another type throws InvalidCastException.
    ''' </summary>
    Public Function Ctl(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Ctl(ByVal form As Control, ByVal name As String) As Control
        Return Ctl(Of Control)(form, name)
    End Function

    Public Sub Press(ByVal form As Control, ByVal button As String)
        ' PerformClick runs the click handler synchronously, so any modal dialog it opens must be
        ' answered by a DialogAnswerer timer.
        Ctl(Of Button)(form, button).PerformClick()
    End Sub

End Module


''' <summary>
''' 画面が開いたモーダル画面に利用者の代わりに答える。MessageDialog は文言を記録して OK を押し、
''' それ以外 (プレビューなど) は onOther に渡してから閉じる。button で OK 以外 (キャンセルなど) を押せる。
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    ''' <summary>
    ''' Texts of the answered message dialogs, in the order they were answered.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>MessageDialog で押すボタンの文言 (キャンセル などに変えられる)</summary>
    Public Reply As String = "OK"
    Private ReadOnly m_onOther As Action(Of Form)
    ''' <summary>
    ''' WinForms timers tick on the UI thread's message loop, which a modal dialog keeps pumping, so
    ''' Answer runs while ShowDialog blocks.
    ''' </summary>
    Private ReadOnly m_timer As New Timer With {.Interval = 50}
    ' onOther の最中の画面は飛ばし、その中で開いたメッセージには 2 つ目のタイマーが答える (Mono は実行中のタイマーを呼び直さない)
    Private ReadOnly m_busy As New HashSet(Of Form)
    Private ReadOnly m_timer2 As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal onOther As Action(Of Form) = Nothing)
        m_onOther = onOther
        AddHandler m_timer.Tick, AddressOf Answer
        AddHandler m_timer2.Tick, AddressOf Answer
        m_timer.Start()
        m_timer2.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' Takes visible modal forms on this thread that are not already being handled. ToList
        ' copies them, so closing a dialog does not change the collection being looped over.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.InvokeRequired AndAlso Not m_busy.Contains(f)).ToList()
            If TypeOf dialog Is Smart.Common.DialogLibrary.MessageDialog Then
                Messages.Add(dialog.Controls.Find("lblMessage", True)(0).Text)
                ' Presses the button whose text equals Reply; First throws if no button matches.
                dialog.Controls.Find("flpButtons", True)(0).Controls.OfType(Of Button)().First(Function(b) b.Text = Reply).PerformClick()
            Else
                ' Marked busy so that ticks during onOther skip this dialog, while the other timer
                ' answers messages opened inside it.
                m_busy.Add(dialog)
                If m_onOther IsNot Nothing Then m_onOther(dialog)
                dialog.Close()
                m_busy.Remove(dialog)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops both timers, so dialogs opened after disposal are no longer answered.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
        m_timer2.Dispose()
    End Sub

End Class
