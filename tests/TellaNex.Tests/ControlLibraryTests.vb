''' <summary>
''' Smart.Common.ControlLibrary (008): カレンダーボタンで選んだ日付が出力先に入る
''' </summary>
Public Class ControlLibraryTests

    ''' <summary>
    ''' The test picks the date inside the real modal dialog. A WinForms timer keeps polling the
    ''' open forms while PerformClick waits in the dialog's message loop. The assert right after
    ''' PerformClick depends on it returning only once the dialog is done.
    ''' </summary>
    <Xunit.Fact>
    Public Sub CalenderButton_PutsThePickedDateIntoItsOutputControl()
        Using form As New System.Windows.Forms.Form(), box As New System.Windows.Forms.TextBox(),
              button As New Smart.Common.ControlLibrary.CalenderButton(), timer As New System.Windows.Forms.Timer()
            box.Text = "2020/04/01"
            button.OutputControl = box
            button.CalenderAlign = Smart.Common.ControlLibrary.CalenderAlignment.Right
            form.Controls.AddRange({box, button})
            form.Show()

            ' カレンダーが開いたら、利用者と同じく日付をクリックする (選択して DateSelected)
            timer.Interval = 100
            AddHandler timer.Tick,
                Sub()
                    ' Ticks that come before the calendar dialog exists or is visible just return
                    ' and leave the timer running. The timer stops on the first tick that finds it
                    ' shown, so the date is picked once.
                    Dim dialog = System.Windows.Forms.Application.OpenForms.OfType(Of Smart.Common.ControlLibrary.CalenderDialog)().FirstOrDefault()
                    If dialog Is Nothing OrElse Not dialog.Visible Then Return
                    timer.Stop()
                    Dim calendar = dialog.Controls.OfType(Of System.Windows.Forms.MonthCalendar)().First()
                    calendar.SetDate(#5/10/2021#)
                    ' SetDate only moves the selection. OnDateSelected is protected, so reflection
                    ' raises DateSelected the way a mouse click on a day would, and the dialog
                    ' reacts to that event.
                    GetType(System.Windows.Forms.MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                        .Invoke(calendar, {New System.Windows.Forms.DateRangeEventArgs(#5/10/2021#, #5/10/2021#)})
                End Sub
            timer.Start()
            button.PerformClick()

            ' The expected text shows the output format: year, month and day zero-padded and
            ' joined by slashes.
            Xunit.Assert.Equal("2021/05/10", box.Text)

            ' 日付を選ばずに閉じると、欄の値はそのまま
            Using answer As New DialogAnswerer()
                button.PerformClick()
            End Using
            Xunit.Assert.Equal("2021/05/10", box.Text)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub TextBox_ValidatedOncePerLeave_NotWhenValidatingCancels()
        Using form As New System.Windows.Forms.Form(), box As New Smart.Common.ControlLibrary.TextBox(), other As New Smart.Common.ControlLibrary.TextBox()
            Dim validatedCount As Integer
            Dim refuse As Boolean
            ' Leaving box by selecting other raises Validating and then, unless Cancel is set,
            ' Validated. The counter checks that each leave adds exactly one.
            AddHandler box.Validated, Sub() validatedCount += 1
            AddHandler box.Validating, Sub(sender, e) e.Cancel = refuse
            form.Controls.AddRange({box, other})
            form.Show()

            box.Select() : other.Select()
            Xunit.Assert.Equal(1, validatedCount)
            ' Once refuse is True, each Validating sets e.Cancel, so the second leave must not
            ' reach Validated and the count stays at one.
            refuse = True
            box.Select() : other.Select()
            Xunit.Assert.Equal(1, validatedCount)
        End Using
    End Sub

End Class
