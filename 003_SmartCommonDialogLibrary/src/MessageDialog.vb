' A Windows Forms dialog that stands in for the standard message box, with a custom button width,
' background color and font. Every Show overload fills in defaults and calls the full Show, which
' sets the caption and icon, rebuilds the buttons, sizes the form and shows it modally. Each
' button carries its DialogResult name in Tag. The shared click handler maps that name back into
' returnResult and closes the form, and Show returns returnResult after ShowDialog. Because the
' form is reused, buttons and the icon size from an earlier call are reset on each call.
Imports System.Drawing
Imports System.Windows.Forms

Public Class MessageDialog
    ''' <summary>
    ''' Written by btnAction_Click just before Close and read by Show once ShowDialog returns.
    ''' </summary>
    Private returnResult As DialogResult

    ''' <summary>
    ''' The icon size from the designer, kept so the icon can be shown again after a call without one.
    ''' </summary>
    Private picIconSize As Size

    ''' <summary>
    ''' Backing field for MessageFont. Show applies it to the whole form before any sizes are read,
    ''' so the layout reflects it.
    ''' </summary>
    Private m_messageFont As Font
	Public Property MessageFont() As Font
		Get
			Return Me.m_messageFont
		End Get
		Set(ByVal value As Font)
			Me.m_messageFont = value
		End Set
	End Property

#Region "オーバーロード関数 表示"
    ''メッセージを表示します。
    ''**
    ''**Parameter*
    ''	@text    表示するテキストを指定
    ''	@buttons 表示するボタンを指定
    ''
    ''**Return*
    ''	DialogResult ダイアログの戻り値を返す
    Public Overloads Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal buttonWidth As Integer) As DialogResult
        ' Defaults are no icon, focus on the first button and the system Control color.
        Return Me.Show(text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Color.FromName("Control"), buttonWidth)
    End Function

    ''メッセージを表示します。
    ''**
    ''**Parameter*
    ''	@text    表示するテキストを指定
    ''	@buttons 表示するボタンを指定
    ''	@icon    表示するアイコンを指定
    ''
    ''**Return*
    ''	DialogResult ダイアログの戻り値を返す
    Public Overloads Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal buttonWidth As Integer) As DialogResult
        ' Same defaults as above, with the caller's icon.
        Return Me.Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1, Color.FromName("Control"), buttonWidth)
    End Function

    ''メッセージを表示します。
    ''**
    ''**Parameter*
    ''	@text    表示するテキストを指定
    ''	@buttons 表示するボタンを指定
    ''	@icon    表示するアイコンを指定
    ''	@backColor 背景色を指定
    ''
    ''**Return*
    ''	DialogResult ダイアログの戻り値を返す
    Public Overloads Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal backColor As Color, ByVal buttonWidth As Integer) As DialogResult
        ' Keeps the first button as default and passes the caller's color through.
        Return Me.Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1, backColor, buttonWidth)
    End Function

    ''メッセージを表示します。
    ''**
    ''**Parameter*
    ''	@text    表示するテキストを指定
    ''	@buttons 表示するボタンを指定
    ''	@icon    表示するアイコンを指定
    ''	@defaultButton フォーカスを設定するボタンを指定
    ''
    ''**Return*
    ''	DialogResult ダイアログの戻り値を返す
    Public Overloads Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal buttonWidth As Integer) As DialogResult
        ' Uses the system Control color for the background.
        Return Me.Show(text, caption, buttons, icon, defaultButton, Color.FromName("Control"), buttonWidth)
    End Function

    ''' <summary>
    ''' メッセージを表示します。
    ''' </summary>
    ''' <param name="text">表示するテキストを指定</param>
    ''' <param name="caption">表示するタイトルを指定</param>
    ''' <param name="buttons">表示するボタンを指定</param>
    ''' <param name="icon">表示するアイコンを指定</param>
    ''' <param name="defaultButton">フォーカスを設定するボタンを指定</param>
    ''' <param name="backColor">背景色を指定</param>
    ''' <param name="buttonWidth">ボタンの横幅を設定</param>
    ''' <returns>DialogResult ダイアログの戻り値を返す</returns>
    Public Overloads Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal backColor As Color, ByVal buttonWidth As Integer) As DialogResult
        ' The catch rethrows the same exception, so any layout or display failure reaches the
        ' caller with its stack intact.
        Try
            Me.Text = caption

            '----アイコンの設定----
            If picIconSize.IsEmpty Then
                picIconSize = Me.picIcon.Size
            End If
            ' Restoring the size here means each icon case starts from the designer size, and only
            ' the None case shrinks it again.
            Me.picIcon.Size = picIconSize
            Me.picIcon.Visible = True
            Select Case icon
                Case MessageBoxIcon.Exclamation, MessageBoxIcon.Warning
                    ' Each case plays the system sound that matches its bitmap. Enum names that
                    ' share a value, such as Warning and Exclamation, land in the same case.
                    System.Media.SystemSounds.Exclamation.Play()
                    picIcon.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap
                Case MessageBoxIcon.Information, MessageBoxIcon.Asterisk
                    System.Media.SystemSounds.Asterisk.Play()
                    picIcon.Image = System.Drawing.SystemIcons.Information.ToBitmap
                Case MessageBoxIcon.Error, MessageBoxIcon.Stop, MessageBoxIcon.Hand
                    System.Media.SystemSounds.Hand.Play()
                    picIcon.Image = System.Drawing.SystemIcons.Error.ToBitmap
                Case MessageBoxIcon.Question
                    System.Media.SystemSounds.Question.Play()
                    picIcon.Image = System.Drawing.SystemIcons.Question.ToBitmap
                Case MessageBoxIcon.None
                    System.Media.SystemSounds.Beep.Play()
                    ' The icon is shrunk to zero before hiding, so the label minimum height set
                    ' next becomes 0 and a message without an icon is not padded to icon height.
                    Me.picIcon.Size = New Size(0, 0)
                    Me.picIcon.Visible = False
            End Select
            ' A short message is padded to at least the icon height; for example, a 32-pixel icon
            ' gives a 32-pixel minimum, and no icon gives 0.
            Me.lblMessage.MinimumSize = New Size(0, Me.picIcon.Height)

            '----メッセージの設定----
            Me.lblMessage.Text = text
            ' Discards the panel size left by an earlier call before its width is read below.
            Me.flpMessage.Size = New Size(0, 0)

            '----メッセージボックスの設定----
            Me.Font = Me.MessageFont
            Dim messageRight As Integer = flpMessage.Location.X + flpMessage.Width

            ' Disposing a control removes it from its parent, so Count falls each pass. Without
            ' this loop, buttons from previous calls would pile up.
            While Me.flpButtons.Controls.Count > 0
                Me.flpButtons.Controls(0).Dispose()
            End While
            ' Buttons are added in the order shown, so MessageBoxDefaultButton.Button1 maps to
            ' index 0. The &Y and &N labels give Alt access keys.
            Select Case buttons
                Case MessageBoxButtons.AbortRetryIgnore
                    AddButton("中止", DialogResult.Abort, buttonWidth)
                    AddButton("再試行", DialogResult.Retry, buttonWidth)
                    AddButton("無視", DialogResult.Ignore, buttonWidth)
                Case MessageBoxButtons.OK
                    AddButton("OK", DialogResult.OK, buttonWidth)
                Case MessageBoxButtons.OKCancel
                    AddButton("OK", DialogResult.OK, buttonWidth)
                    AddButton("キャンセル", DialogResult.Cancel, buttonWidth)
                Case MessageBoxButtons.RetryCancel
                    AddButton("再試行", DialogResult.Retry, buttonWidth)
                    AddButton("キャンセル", DialogResult.Cancel, buttonWidth)
                Case MessageBoxButtons.YesNo
                    AddButton("はい(&Y)", DialogResult.Yes, buttonWidth)
                    AddButton("いいえ(&N)", DialogResult.No, buttonWidth)
                Case MessageBoxButtons.YesNoCancel
                    AddButton("はい(&Y)", DialogResult.Yes, buttonWidth)
                    AddButton("いいえ(&N)", DialogResult.No, buttonWidth)
                    AddButton("キャンセル", DialogResult.Cancel, buttonWidth)
            End Select
            Dim buttonsRight As Integer = Me.flpButtons.Location.X + Me.flpButtons.Width
            ' The form takes the wider of the two right edges plus 24; for example, message 300
            ' and buttons 250 give a width of 324.
            Me.Width = CInt(IIf(messageRight < buttonsRight, buttonsRight, messageRight)) + 24
            Dim localPoint As Point
            ' Centers the button panel: width 324 with panel 170 gives 162 - 85 - 3 = 74. CInt
            ' rounds halves to even, so 325 / 2 also gives 162.
            localPoint.X = CInt(Me.Width / 2) - CInt(Me.flpButtons.Width / 2) - 3
            ' Places the buttons 10 pixels below the message panel, whose size was fixed above.
            localPoint.Y = Me.flpMessage.Location.Y + Me.flpMessage.Height + 10
            Me.flpButtons.Location = localPoint
            ' The form ends 40 pixels below the buttons; for example, Y 80 plus height 30 gives
            ' 150.
            Me.Height = Me.flpButtons.Location.Y + Me.flpButtons.Height + 40

            Me.BackColor = backColor
            Me.flpButtons.BackColor = backColor
            ' Only AddButton fills this panel, so every control here is a Button. This loop
            ' overrides the Control color each button was created with.
            For Each entry As Button In flpButtons.Controls
                entry.BackColor = backColor
            Next

            ' Any other defaultButton value leaves focus where the form puts it.
            Select Case defaultButton
                Case MessageBoxDefaultButton.Button1
                    SetButtonsForcus(0)
                Case MessageBoxDefaultButton.Button2
                    SetButtonsForcus(1)
                Case MessageBoxDefaultButton.Button3
                    SetButtonsForcus(2)
            End Select

            ' Blocks until btnAction_Click calls Close.
            Me.ShowDialog()

            Return Me.returnResult
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "private関数"
    ''' <summary>
    ''' Tag holds the enum name written by AddButton; for example, "Retry" maps back to
    ''' DialogResult.Retry, and an unknown name gives None.
    ''' </summary>
    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim clickButton As String = DirectCast(sender, Button).Tag.ToString
        If clickButton = DialogResult.Abort.ToString Then
            Me.returnResult = DialogResult.Abort
        ElseIf clickButton = DialogResult.Cancel.ToString Then
            Me.returnResult = DialogResult.Cancel
        ElseIf clickButton = DialogResult.Ignore.ToString Then
            Me.returnResult = DialogResult.Ignore
        ElseIf clickButton = DialogResult.No.ToString Then
            Me.returnResult = DialogResult.No
        ElseIf clickButton = DialogResult.OK.ToString Then
            Me.returnResult = DialogResult.OK
        ElseIf clickButton = DialogResult.Retry.ToString Then
            Me.returnResult = DialogResult.Retry
        ElseIf clickButton = DialogResult.Yes.ToString Then
            Me.returnResult = DialogResult.Yes
        Else
            Me.returnResult = DialogResult.None
        End If

        ' Closing ends ShowDialog inside Show, which then returns the value set above.
        Me.Close()
    End Sub

    ''' <summary>
    ''' An index past the last button falls back to the first; for example, OKCancel with Button3
    ''' gives Count - 1 = 1 &lt; 2, so index 0.
    ''' </summary>
    Private Sub SetButtonsForcus(ByVal focusIndex As Integer)
        If flpButtons.Controls.Count - 1 < focusIndex Then
            focusIndex = 0
        End If
        flpButtons.Controls.Item(focusIndex).Select()
    End Sub

    ''' <summary>
    ''' Creates one button wired to the shared click handler and appends it to the button panel.
    ''' </summary>
    Private Sub AddButton(ByVal title As String, ByVal buttonTypes As DialogResult, ByVal width As Integer)
        Dim btnAction As Button = Nothing
        Try
            ' An empty title adds no button, so the later focus index falls back as in
            ' SetButtonsForcus.
            If title <> String.Empty Then
                btnAction = New Button()
                With btnAction
                    .Text = title
                    .Width = width
                    .BackColor = Color.FromName("Control")
                    ' Stored as the enum name because btnAction_Click compares it against
                    ' DialogResult names.
                    .Tag = buttonTypes.ToString
                    AddHandler .Click, AddressOf btnAction_Click
                End With
                Me.flpButtons.Controls.Add(btnAction)
            End If
        Catch ex As Exception
            'ボタンが作成できない場合は何もしない
        Finally
            ' Any exception above is swallowed, so a button that fails to build is simply absent
            ' and Show continues with the rest.
            If Not btnAction Is Nothing Then
                btnAction = Nothing
            End If
        End Try
    End Sub
#End Region

End Class
