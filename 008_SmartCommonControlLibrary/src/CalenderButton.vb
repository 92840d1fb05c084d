Imports System.ComponentModel

''' <summary>
'''  PrinoVik標準カレンダーボタンコントロール
''' </summary>
''' <remarks></remarks>
Public Class CalenderButton
    Inherits Button

#Region " コントロール定義 "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' 日付格納先コントローﾙ
    ''' </summary>
    ''' <remarks></remarks>
    <Description("日付の出力先コントロールを指定します。")> _
    Public Property OutputControl() As Control

    ''' <summary>
    ''' カレンダー表示位置
    ''' </summary>
    ''' <remarks></remarks>
    <Description("カレンダーの表示位置を指定します。"), _
     DefaultValueAttribute(CalenderAlignment.BottomLeft)> _
    Public Property CalenderAlign() As CalenderAlignment

    ''' <summary>
    ''' カレンダー個数（縦）定数
    ''' </summary>
    ''' <remarks></remarks>
    <Description("カレンダーを縦方向に表示する数を指定します。"), _
     DefaultValueAttribute(1)> _
    Public Property CalendarViewCounts() As Integer = 1

    ''' <summary>
    ''' カレンダー表示処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' Base click runs first, so any Click handlers finish before the modal calendar opens.
        MyBase.OnClick(e)

        Try
            Using calenderForm As New CalenderDialog(Me)
                Dim calendarSize As New Size(1, CalendarViewCounts)
                ' Dimensions must be set before SelectedCalender, which reads their Height to
                ' shift the starting month.
                CalenderForm.CalendarDimensions = CalendarSize
                If OutputControl IsNot Nothing Then
                    ' Empty or unparseable text opens the calendar on the current date.
                    If IsDate(OutputControl.Text) Then
                        calenderForm.SelectedCalender(CDate(OutputControl.Text))
                    Else
                        calenderForm.SelectedCalender(Now)
                    End If

                    ' ShowDialog blocks until a day is picked or the calendar is closed; closed
                    ' without a day, the text stays. The Using block then disposes the form.
                    Dim pickedText As String = calenderForm.ShowDialog()
                    If pickedText IsNot Nothing Then OutputControl.Text = pickedText
                End If
            End Using
        Catch ex As Exception
            ' Rethrows with the original stack trace. Nothing is handled here.
            Throw
        End Try

    End Sub

#End Region


End Class
