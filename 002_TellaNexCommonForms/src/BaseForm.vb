' Base window for the application's screens. It titles the window with the application name plus a
' suffix for some license types, and shows the date, weekday and time in the status bar, refreshed
' by a timer. Unmodified F1–F12 and Esc key presses are routed to the matching function buttons.
' Tooltip text goes to a status-bar label instead of a popup. The constructor suspends layout and
' OnLoad resumes it, so derived forms finish building their controls before a single layout pass.
Imports System.ComponentModel
Imports TellaNex.Define.StructureDefine

''' <summary>
'''   基本：フォーム クラス
''' </summary>
Public Class BaseForm
    Inherits Smart.Common.InheritFormLibrary.BaseForm

#Region "定数（Constants）"
#End Region

#Region "変数（Variables）"
''' <summary>
''' Read only in OnLoad to choose the title suffix, so it has to be filled before the form loads.
''' </summary>
Protected m_loginInfo As LoginInfoStructure
#End Region

#Region "プロパティ（Properties）"
    ''' <summary>
    '''   フォームのタイトルを取得するプロパティ
    ''' </summary>
    <Category("その他"), _
     Description("フォームのタイトルです。")> _
    Public ReadOnly Property FormTitle() As String
        Get
            Return Me.lblFormTitle.Text
        End Get
    End Property

    ''' <summary>
    ''' Starts True to agree with the DefaultValue attribute below, so the designer does not
    ''' serialize the default.
    ''' </summary>
    Private _f1IsRequest As Boolean = True
    ''' <summary>
    ''' F1キーが要望かどうかを設定するプロパティです。
    ''' </summary>
    <Description("F1キーを『要望』とするかどうかを指定します。" & ControlChars.CrLf & "True：『要望』とする"), _
     DefaultValue(GetType(Boolean), "True"), _
     Category("その他")> _
    Public Property F1IsRequest() As Boolean
        Get
            Return _f1IsRequest
        End Get
        Set(ByVal value As Boolean)
            _f1IsRequest = value
        End Set
    End Property

    Private _ownerFormTitle As String
    <Browsable(False)> _
    Public Property OwnerFormTitle() As String
        Get
            Return _ownerFormTitle
        End Get
        Set(ByVal value As String)
            _ownerFormTitle = value
        End Set
    End Property
#End Region

#Region "イベント（Events）"

#Region "フォーム"

    ''' <summary>
    '''   コンストラクタイベント
    ''' </summary>
    Public Sub New()

        ' 派生フォームの InitializeComponent まで自動スケールを保留し、OnLoad で一度だけ行う（Mono は階層ごとに拡大する）
        Me.SuspendLayout()
        ' Layout stays suspended past this call. ResumeLayout in OnLoad is its only counterpart
        ' here.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    '''   フォームがロードされるときに発生するイベント
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
  ' Resumes the layout suspended in New before base OnLoad runs, so Load handlers see controls
  ' already laid out.
  Me.ResumeLayout(False)
  Me.PerformLayout()
  MyBase.OnLoad(e)

  Try
    Me.Text = My.Application.Info.Title

    ' Only trial, monitor and free licenses get a suffix. Any other type leaves the bare
    ' application title.
    If Me.m_loginInfo.LicenseType = Define.EnumDefine.LicenseTypes.TrialVersion Then
      Me.Text = Me.Text & "   (試用版)"
    ElseIf Me.m_loginInfo.LicenseType = Define.EnumDefine.LicenseTypes.MonitorVersion Then
      Me.Text = Me.Text & "   (モニター版)"
    ElseIf Me.m_loginInfo.LicenseType = Define.EnumDefine.LicenseTypes.FreeVersion Then
      Me.Text = Me.Text & "   (フリー版)"
    End If

    Me.tsslDate.Text = DateTime.Now.ToString("yyyy/M/d")
    Me.tsslWeekDay.Text = DateTime.Now.ToString("(ddd)")
    ' H:mm gives a 24-hour time without a leading zero on the hour, e.g. 13:05 or 9:05.
    Me.tsslTime.Text = DateTime.Now.ToString("H:mm")

  Catch ex As Exception
    Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
  End Try

End Sub

#End Region

#Region "アクション"
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim btn As Button = Nothing

        MyBase.OnKeyUp(e)

        ' Any modifier key, or an unfinished IME conversion, leaves the press to normal handling.
        If e.Alt = False AndAlso _
           e.Control = False AndAlso _
           e.Shift = False AndAlso _
           Me.IsIMEConverting = False Then

            Select Case e.KeyCode
                Case Keys.F1 : btn = Me.btnF1
                Case Keys.F2 : btn = Me.btnF2
                Case Keys.F3 : btn = Me.btnF3
                Case Keys.F4 : btn = Me.btnF4
                Case Keys.F5 : btn = Me.btnF5
                Case Keys.F6 : btn = Me.btnF6
                Case Keys.F7 : btn = Me.btnF7
                Case Keys.F8 : btn = Me.btnF8
                Case Keys.F9 : btn = Me.btnF9
                Case Keys.F10 : btn = Me.btnF10
                Case Keys.F11 : btn = Me.btnF11
                Case Keys.F12 : btn = Me.btnF12
                Case Keys.Escape : btn = Me.btnEsc
            End Select

            If btn IsNot Nothing Then
                ' Removes line breaks and the key's own name from the caption. "F3" + CrLf + "検索"
                ' leaves "検索", so the button fires. A caption of just "F3" leaves an empty string,
                ' so the key does nothing. For Esc the removed name is "Escape".
                Dim t As String = btn.Text.Replace(ControlChars.CrLf, String.Empty).Replace(CType(e.KeyCode, System.Enum).ToString, String.Empty)

                If t.Equals(String.Empty) = False Then
                    ' マウスで押したときと同じく、入力中のコントロール (表の指定チェックなど) を確定させてから押す。Mono の PerformClick は確定しない
                    btn.Select()
                    btn.PerformClick()
                End If
            End If
        End If
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' Enter and the Escape character are marked handled here. Escape's action runs from
        ' OnKeyUp instead.
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "タイマー"

    ''' <summary>
    '''   日付時間を更新するイベント
    ''' </summary>
    Private Sub timDateCounter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timDateCounter.Tick

  Dim sDate As String
  Dim sTime As String

  Try
    sDate = DateTime.Now.ToString("yyyy/M/d")
    ' The label is written only when the text changes, and the weekday is recomputed only when the
    ' date rolls over.
    If Me.tsslDate.Text <> sDate Then
      Me.tsslDate.Text = sDate
      Me.tsslWeekDay.Text = DateTime.Now.ToString("(ddd)")
    End If

    sTime = DateTime.Now.ToString("H:mm")
    If Me.tsslTime.Text <> sTime Then
      Me.tsslTime.Text = sTime
    End If

  Catch ex As Exception
    ' Same error path as OnLoad: the message is shown with the form title rather than propagated.
    Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
  End Try

End Sub
#End Region

#Region "ツールチップ"

    ''' <summary>
    '''   ツールチップ表示時のイベント
    ''' </summary>
    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ttipDescription.Popup
        ' Suppresses the popup and copies the control's tooltip text into the status-bar
        ' description instead.
        e.Cancel = True
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(e.AssociatedControl)
    End Sub
#End Region

#Region "ロゴ　リンク"
    Private Sub lblProducedName_LinkClicked( _
                    ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblProducedName.LinkClicked

        ' Opens the link through the shell's default handler for the address.
        System.Diagnostics.Process.Start("http://www.vendor.example/")
    End Sub
#End Region

#End Region

End Class
