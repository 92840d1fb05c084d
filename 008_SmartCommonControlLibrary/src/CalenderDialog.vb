' Shows a month calendar as a modal popup next to a CalenderButton and returns the day the user
' picks as formatted text. The caller sets CalendarDimensions, presets a date with
' SelectedCalender, then calls ShowDialog. These must come in that order, because both
' SelectedCalender and OnLoad use CalendarDimensions.Height to shift the displayed months. OnLoad
' sizes the form to the calendar and places it beside the owner according to its CalenderAlign,
' keeping it inside the display area. calender_DateSelected stores the picked day and closes the
' form, and ShowDialog then formats that stored value with DateFormat.
Imports System.Runtime.InteropServices.Marshal

''' <summary>
''' PrinoVik標準カレンダーフォーム
''' </summary>
''' <remarks></remarks>
Public Class CalenderDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Date.MinValue until calender_DateSelected assigns it, so ShowDialog uses MinValue to
    ''' tell that no day was picked.
    ''' </summary>
    Private _selectedDate As Date
    ''' <summary>
    ''' This is a custom format for Date.ToString, in which "/" is replaced by the current culture's
    ''' date separator.
    ''' </summary>
    Private _dateFormat As String = "yyyy/MM/dd"


    ''' <summary>
    ''' Holds the value until OnLoad copies it to the calendar control, because the control is only
    ''' resized when the form loads.
    ''' </summary>
    Private _calenderDimensions As Size
    Private _ownerControl As CalenderButton

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="ownerControl">カレンダー依存元コントロール</param>
    Public Sub New(ByVal ownerControl As CalenderButton)
        ' OnLoad reads this control's handle, size and CalenderAlign, so the form cannot be shown
        ' without an owner.
        _ownerControl = ownerControl
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the private Rectangle with the screen edges of the control behind hWnd and always
    ''' returns 1.
    ''' </summary>
    Private Shared Function GetWindowRect(ByVal hWnd As Integer, ByRef lpRect As Rectangle) As Integer
        ' user32.dll は Windows 以外にないため、コントロールの画面座標から求める
        Dim ctrl As Control = Control.FromHandle(New IntPtr(hWnd))
        ' A parentless control such as a form already has Bounds in screen coordinates. A child's
        ' Bounds are relative to its parent and need converting: a button at (10,20) in a parent
        ' whose client area starts at screen (300,200) yields Left 310 and Top 220.
        Dim bounds As System.Drawing.Rectangle = If(ctrl.Parent Is Nothing, ctrl.Bounds, ctrl.Parent.RectangleToScreen(ctrl.Bounds))

        lpRect.Left = bounds.Left : lpRect.Top = bounds.Top : lpRect.Right = bounds.Right : lpRect.Bottom = bounds.Bottom
        Return 1
    End Function

    ''' <summary>
    ''' ShowDialog reads this format when it turns the picked day into text.
    ''' </summary>
    Friend Property DateFormat() As String
        Get
            Return _dateFormat
        End Get
        Set(ByVal Value As String)
            _dateFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' カレンダー個数（表示形式：月表示の行x列数）
    ''' </summary>
    Public Property CalendarDimensions() As Size
        Get
            Return _calenderDimensions
        End Get
        Set(ByVal Value As Size)
            _calenderDimensions = Value
        End Set
    End Property

    ''' <summary>
    ''' カレンダー依存元コントロール
    ''' </summary>
    Private ReadOnly Property OwnerControl() As CalenderButton
        Get
            Return _ownerControl
        End Get
    End Property

    ''' <summary>
    ''' カレンダー表示
    ''' </summary>
    ''' <returns></returns>
    Friend Overloads Function ShowDialog() As String
        ' Blocks until calender_DateSelected closes the form, then formats the stored date
        ' with DateFormat. Closed without picking a day, it returns Nothing.
        MyBase.ShowDialog()

        ' This returns Nothing when the form was closed without a day being selected, so the
        ' caller leaves its text unchanged.
        If _selectedDate = Date.MinValue Then Return Nothing
        Return _selectedDate.ToString(_dateFormat)
    End Function

    ''' <summary>
    ''' カレンダー初期処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Try
            ' The calendar grows to the requested rows and columns here, and the form is sized
            ' from the calendar's new size, so this assignment must come first.
            calender.CalendarDimensions = _calenderDimensions
            calender.Update()

            With calender
                ' The frame is 2 pixels wider and taller than the calendar, which gives a 1-pixel
                ' border on each side.
                Frame.Width = (.Width + 2)
                Frame.Height = (.Height + 2)

            End With

            Me.Size = Frame.Size

            ' Only an OS version string starting with "Windows XP" shows the frame.
            If _
                True = ClassLibrary.MySystem.GetOperatingSystemVersion.StartsWith("Windows XP") Then
                ' XPならフレーム表示
                Frame.Visible = True
            Else
                ' XP以外なら枠を消す
                Frame.Visible = False
            End If


            Dim ownerControlRECT As Rectangle
            Dim formRECT As Rectangle
            Dim left, top As Integer

            ' Both rectangles come back in screen coordinates, which is what the placement below
            ' and Me.Left/Me.Top expect.
            GetWindowRect(_ownerControl.Handle.ToInt32(), ownerControlRECT)
            GetWindowRect(Handle.ToInt32(), formRECT)

            Dim disppirectangle As System.Drawing.Rectangle = _
                ClassLibrary.MySystem.GetDisplayRectangle(Me)

            ' カレンダー表示位置(X軸)の決定
            Select Case OwnerControl.CalenderAlign
                Case CalenderAlignment.BottomLeft
                    left = ownerControlRECT.Left
                    top = ownerControlRECT.Bottom

                Case CalenderAlignment.BottomCenter
                    ' This centres the form under the owner. For example, with the owner at Left
                    ' 100 and Width 80, and the form 180 wide, left = 100 - 50 = 50. CInt rounds a
                    ' half to the nearest even number.
                    left = ownerControlRECT.Left - CInt((Me.Width - OwnerControl.Width) / 2)
                    top = ownerControlRECT.Bottom

                Case CalenderAlignment.BottomRight
                    left = ownerControlRECT.Right - Me.Width
                    top = ownerControlRECT.Bottom

                Case CalenderAlignment.RightTop
                    left = ownerControlRECT.Right
                    top = ownerControlRECT.Top

                Case CalenderAlignment.RightMiddle
                    left = ownerControlRECT.Right
                    ' This centres the form vertically against the owner, in the same way as
                    ' BottomCenter does horizontally.
                    top = ownerControlRECT.Top - CInt((Me.Height - OwnerControl.Height) / 2)

                Case CalenderAlignment.RightBottom
                    left = ownerControlRECT.Right
                    top = ownerControlRECT.Bottom - Me.Height

            End Select

            ' カレンダー表示位置(X軸)の調整
            If disppirectangle.Right < left + Me.Width Then
                ' 画面右端よりはみ出してしまう場合
                left = disppirectangle.Right - Me.Width
            ElseIf left < disppirectangle.Left Then
                ' 画面左端よりはみ出してしまう場合
                left = disppirectangle.Left
            Else
                ' This 2-pixel nudge applies only when neither screen edge is crossed, so a
                ' clamped form sits exactly on the edge.
                left = left + 2
            End If

            ' カレンダー表示位置(Y軸)の調整
            If top < disppirectangle.Top Then
                ' 画面上端よりはみ出してしまう場合
                top = disppirectangle.Top
            ElseIf disppirectangle.Bottom < top + Me.Height Then
                ' 画面下端よりはみ出してしまう場合
                top = disppirectangle.Bottom - Me.Height
            End If

            Me.Left = left
            Me.Top = top

            '--------------------------------------------
            ' Selectedプロパティが自動的に更新されないため枠を移動し、Selecteフェーズに移行
            calender.SetDate(DateAdd(DateInterval.Month, Fix(CalendarDimensions.Height / 2), calender.SelectionStart))

        Catch ex As Exception
            ' Rethrows unchanged, so a failure during placement reaches CalenderButton.OnClick
            ' through ShowDialog.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' 日付変更処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub calender_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calender.DateSelected

        ' SelectionStart is the first day of the selection. Closing ends the modal loop in
        ' ShowDialog, which then formats this value.
        _selectedDate = calender.SelectionStart
        Close()

    End Sub

    ''' <summary>
    ''' 選択された日付をカレンダーに設定するコマンド
    ''' </summary>
    ''' <param name="selectedDate"></param>
    ''' <remarks></remarks>
    Friend Sub SelectedCalender(ByVal selectedDate As Date)
        ' selectedDateが月の最終日を指している場合、カレンダーが表示されないため
        ' 1ヶ月前を指すように加工する
        calender.SetDate(
            DateAdd(DateInterval.Month, Fix(CalendarDimensions.Height / 2) * -1, selectedDate))

    End Sub

    ''' <summary>
    ''' 依存元コントロールを検索する
    ''' </summary>
    ''' <param name="searchControl"></param>
    ''' <returns></returns>
    Private Function SearchMainWindow(ByVal searchControl As Control) As Control

        Dim foundControl As Control

        ' Climbs the Parent chain recursively and returns the topmost ancestor; a control without
        ' a parent returns itself.
        If searchControl.Parent IsNot Nothing Then
            foundControl = SearchMainWindow(searchControl.Parent)
        Else
            foundControl = searchControl
        End If

        Return foundControl

    End Function

    ''' <summary>
    ''' ウィンドウ矩形
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure Rectangle
        ''' <summary>
        ''' These are screen-pixel edges copied from a System.Drawing.Rectangle, so Right and Bottom
        ''' are Left+Width and Top+Height.
        ''' </summary>
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

End Class
