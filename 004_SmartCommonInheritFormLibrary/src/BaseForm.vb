' Base form that adds themed message dialogs, an optional confirmation prompt on closing, tracking
' of IME conversion state and a Windows role check. Every ShowXxxMessage overload passes its
' arguments down to the five-argument ShowMessage, which alone builds the MessageDialog. OnClosing
' reads ShutdownConfirm and uses ShowQuestionMessage to let the user cancel the close. The
' ImeStatus instance raises ConversionChanged, and the handler caches the state in
' m_isImeConverting, which IsIMEConverting reports.
Imports System.ComponentModel
Imports Smart.Common.ClassLibrary
Imports System.Windows.Forms
Imports Smart.Common.DialogLibrary
Imports System.Security.Principal
Public Class BaseForm

    ''' <summary>
    ''' Button width used by every message helper when the caller omits buttonWidth, and passed
    ''' explicitly by OnClosing.
    ''' </summary>
    Private Const DefaultButtonWidth As Integer = 100
    ''' <summary>
    ''' Two-line prompt ("the form will close" / "is that OK?") shown by OnClosing when
    ''' ShutdownConfirm is True.
    ''' </summary>
    Private Const FormClosingConfirmMessage As String = "フォームを閉じます" & vbCrLf & "よろしいですか？"

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on ImeStatus_ConversionChanged attaches
    ''' automatically; each form instance gets its own ImeStatus.
    ''' </summary>
    Private WithEvents ImeStatus As New ImeStatus

#Region "変数宣言"

    '2010.06.02 シャットダウン時のメッセージ追加
    Private m_binShutdownConfirm As Boolean = False
    Private m_strOSVersion As String = String.Empty
    Private m_strServicePack As String = String.Empty
    ''' <summary>
    ''' Written only by ImeStatus_ConversionChanged, so it stays False until the first
    ''' ConversionChanged event arrives.
    ''' </summary>
    Private m_isImeConverting As Boolean = False

#End Region

#Region "Property"

    ''' <summary>
    ''' シャットダウンされるときに確認メッセージを表示するかどうかを取得または設定します。
    ''' </summary>
    ''' <value>シャットダウンされるときに確認メッセージを表示する場合は true。それ以外の場合は false。</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    <Category("動作")> _
    <Description("シャットダウン時に確認メッセージを表示するかどうか指定します。")> _
    <DefaultValue(GetType(Boolean), "False")> _
    Public Property ShutdownConfirm() As Boolean
        Get
            Return m_binShutdownConfirm
        End Get
        Set(ByVal value As Boolean)
            ' OnClosing reads this at close time, so a change made while the form is open applies
            ' to the next close attempt.
            m_binShutdownConfirm = value
        End Set
    End Property

    ''' <summary>
    ''' フォームがデバッグモードかどうかを表す値を取得します。
    ''' </summary>
    ''' <returns>フォームがデバッグモードの場合は True。それ以外の場合は False</returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property IsDebugMode() As Boolean
        Get
            ' Returns False in every case; no field or setting affects it.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' IMEが変換中かどうかを表す値を取得します。
    ''' </summary>
    ''' <returns>IMEが変換中の場合は True。それ以外の場合は False。</returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property IsIMEConverting() As Boolean
        Get
            ' Returns the cached flag from the last ConversionChanged event rather than querying
            ' the IME at the time of the call.
            Return m_isImeConverting
        End Get
    End Property

    ''' <summary>
    ''' OSのバージョンを表す文字列を取得します。
    ''' </summary>
    ''' <returns>OSのバージョン。</returns>
    ''' <remarks></remarks>
    <Category("その他")> _
    <Description("使用しているOSのバージョンです。")> _
    Public ReadOnly Property OperatingSystemVersion() As String
        Get
            ' Evaluated through MySystem on every read; nothing is cached in this form.
            Return Smart.Common.ClassLibrary.MySystem.GetOperatingSystemVersion
        End Get
    End Property

    ''' <summary>
    ''' 親コントロールのクライアント領域を表す矩形を取得します。
    ''' </summary>
    ''' <returns>長方形</returns>
    ''' <remarks></remarks>
    <Category("その他")> _
    <Description("ディスプレイの寸法です。")> _
    Public ReadOnly Property GetDisplayRectangle() As Drawing.Rectangle
        Get
            ' Passes this form to MySystem on every read, so the result is not stored and can
            ' change between reads.
            Return Smart.Common.ClassLibrary.MySystem.GetDisplayRectangle(Me)
        End Get
    End Property

#End Region

#Region "メッセージボックス表示"

    ''' <summary>
    ''' Shortest overload: uses the form's Text as caption and a single OK button, then reaches the
    ''' icon overload through the three-argument version with MessageBoxIcon.None.
    ''' </summary>
    Protected Function ShowMessage(ByVal text As String, _
                                   Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                   ) As DialogResult
        Return ShowMessage(text, Me.Text, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowMessage(ByVal text As String, _
                                   ByVal caption As String, _
                                   Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                   ) As DialogResult
        Return ShowMessage(text, caption, MessageBoxButtons.OK, buttonWidth)
    End Function

    ''' <summary>
    ''' Adds MessageBoxIcon.None, so plain messages show no icon.
    ''' </summary>
    Protected Function ShowMessage(ByVal text As String, _
                                   ByVal caption As String, _
                                   ByVal buttons As MessageBoxButtons, _
                                   Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                   ) As DialogResult
        Return ShowMessage(text, caption, buttons, MessageBoxIcon.None, buttonWidth)
    End Function

    ''' <summary>
    ''' Every helper ends here. The dialog takes this form's Font and BackColor so it matches the
    ''' calling form, and Using disposes it after the modal Show returns, even though Return sits
    ''' inside the block.
    ''' </summary>
    Protected Function ShowMessage(ByVal text As String, _
                                   ByVal caption As String, _
                                   ByVal buttons As MessageBoxButtons, _
                                   ByVal icon As MessageBoxIcon, _
                                   Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                   ) As DialogResult
        Using dlg As New MessageDialog
            dlg.MessageFont = Me.Font
            Return dlg.Show(text, caption, buttons, icon, Me.BackColor, buttonWidth)
        End Using
    End Function

    ''' <summary>
    ''' Same defaulting chain as ShowMessage: the form's Text becomes the caption and OK the only
    ''' button.
    ''' </summary>
    Protected Function ShowExclamationMessage(ByVal text As String, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        Return ShowExclamationMessage(text, Me.Text, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowExclamationMessage(ByVal text As String, _
                                              ByVal caption As String, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        Return ShowExclamationMessage(text, caption, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowExclamationMessage(ByVal text As String, _
                                              ByVal caption As String, _
                                              ByVal buttons As MessageBoxButtons, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        ' Only the icon differs from ShowMessage: Exclamation.
        Return ShowMessage(text, caption, buttons, MessageBoxIcon.Exclamation, buttonWidth)
    End Function

    Protected Function ShowErrorMessage(ByVal text As String, _
                                        Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                        ) As DialogResult
        ' Defaults to the form's Text as caption and OK, then uses the Hand icon.
        Return ShowErrorMessage(text, Me.Text, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowErrorMessage(ByVal text As String, _
                                        ByVal caption As String, _
                                        Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                        ) As DialogResult
        Return ShowErrorMessage(text, caption, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowErrorMessage(ByVal text As String, _
                                        ByVal caption As String, _
                                        ByVal buttons As MessageBoxButtons, _
                                      Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                        ) As DialogResult
        ' Hand is the stop or error icon.
        Return ShowMessage(text, caption, buttons, MessageBoxIcon.Hand, buttonWidth)
    End Function

    Protected Function ShowInformationMessage(ByVal text As String, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        ' Defaults to the form's Text as caption and OK, then uses the Asterisk icon.
        Return ShowInformationMessage(text, Me.Text, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowInformationMessage(ByVal text As String, _
                                              ByVal caption As String, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        Return ShowInformationMessage(text, caption, MessageBoxButtons.OK, buttonWidth)
    End Function

    Protected Function ShowInformationMessage(ByVal text As String, _
                                              ByVal caption As String, _
                                              ByVal buttons As MessageBoxButtons, _
                                              Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                              ) As DialogResult
        ' Asterisk is the information icon.
        Return ShowMessage(text, caption, buttons, MessageBoxIcon.Asterisk, buttonWidth)
    End Function

    ''' <summary>
    ''' Unlike the other families, question prompts default to OKCancel; OnClosing relies on this to
    ''' get a Cancel result.
    ''' </summary>
    Protected Function ShowQuestionMessage(ByVal text As String, _
                                           Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                           ) As DialogResult
        Return ShowQuestionMessage(text, Me.Text, MessageBoxButtons.OKCancel, buttonWidth)
    End Function

    Protected Function ShowQuestionMessage(ByVal text As String, _
                                           ByVal caption As String, _
                                           Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                           ) As DialogResult
        Return ShowQuestionMessage(text, caption, MessageBoxButtons.OKCancel, buttonWidth)
    End Function

    Protected Function ShowQuestionMessage(ByVal text As String, _
                                           ByVal caption As String, _
                                           ByVal buttons As MessageBoxButtons, _
                                           Optional ByVal buttonWidth As Integer = DefaultButtonWidth _
                                           ) As DialogResult
        ' Only the icon differs from ShowMessage: Question.
        Return ShowMessage(text, caption, buttons, MessageBoxIcon.Question, buttonWidth)
    End Function

#End Region

#Region "フォームイベントオーバーライド"

    ''' <summary>
    ''' Windowsがシャットダウンしているような場合に表示されるメッセージを設定します。
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' The base call runs first, so Closing event subscribers run before the prompt. The prompt
        ' appears on every close attempt, because the close reason is not inspected.
        MyBase.OnClosing(e)
        If ShutdownConfirm Then
            ' The Integer second argument selects the (text, buttonWidth) overload, so the caption
            ' is the form's Text and the buttons are OK and Cancel.
            Dim result As DialogResult = ShowQuestionMessage(FormClosingConfirmMessage, BaseForm.DefaultButtonWidth)
            ' Only a Cancel result stops the close. Any other result leaves e.Cancel unchanged,
            ' including True if a Closing handler has already set it.
            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                Return
            End If

        End If

    End Sub

#End Region

#Region "IME イベントハンドラ"

    Private Sub ImeStatus_ConversionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImeStatus.ConversionChanged
        ' The sender is the ImeStatus instance that raised the event, so its IsConversion value is
        ' copied into the cache.
        m_isImeConverting = CType(sender, ImeStatus).IsConversion
    End Sub

#End Region

    ''' <summary>
    ''' 「現在の Windows ユーザー」 が指定したロールに所属するかどうかを返す
    ''' </summary>
    ''' <param name="targetPrincipal">ロール番号</param>
    ''' <returns>ロールに属していればTrue</returns>
    ''' <remarks></remarks>
    Public Function GetWindowsPrincipal(ByVal targetPrincipal As WindowsBuiltInRole) As Boolean
        ' Starts as False, which is also the result on any failure below.
        Dim isUserRole As Boolean
        Try
            ' Sets the principal policy for the whole current application domain, not just this
            ' form, so that Thread.CurrentPrincipal can be read as a WindowsPrincipal.
            AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
            ' If the thread already holds a principal of another type, CType throws
            ' InvalidCastException; the Catch below turns that into False.
            Dim myPrincipal As WindowsPrincipal = CType(Threading.Thread.CurrentPrincipal, WindowsPrincipal)

            ' Checks membership of a built-in group such as WindowsBuiltInRole.Administrator for
            ' the current Windows user.
            isUserRole = myPrincipal.IsInRole(targetPrincipal)
        Catch ex As Exception
            ' Every exception is swallowed, so callers cannot tell a failed check from a user who
            ' is not in the role.
            isUserRole = False
        End Try

        Return isUserRole
    End Function

End Class
