' Validates Windows Forms input controls one rule at a time and reports a failure by throwing
' InputItemCheckException, which carries the offending control and a message. Checks that take
' only a control use that control's text from the ToolTip given to the constructor as the message.
' Checks that take a title build their own message around the title. The radio-group check relies
' on Classes.GetCheckedTrueIndex. Each check returns quietly on success, so a caller can run
' several checks in a row and catch the exception once to focus or flag ErrorControl.
Imports System.Windows.Forms

''' <summary>
''' СЃ`F bNXT
''' </summary>
''' <remarks></remarks>
Public Class CheckLibrary

    ''' <summary>
    ''' Shared source of per-control error messages, set by the constructor and cleared by Dispose.
    ''' After Dispose, the checks that look up tooltip text fail with NullReferenceException.
    ''' </summary>
    Private m_tip As ToolTip

    ''' <summary>
    ''' RXgN^
    ''' </summary>
    ''' <param name="tip"></param>
    ''' <remarks></remarks>
    Sub New(ByVal tip As ToolTip)
        ' Tooltip text is read each time a check runs, so later SetToolTip calls on this ToolTip
        ' change the messages these checks report.
        m_tip = tip
    End Sub

    ''' <summary>
    ''' RXgNu
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckNoSelect(ByVal container As Control)

        Try

            ' The message is read before the type test, so a control with no tooltip text still
            ' throws when it fails, but with an empty message.
            Dim strErrorString As String = m_tip.GetToolTip(container)

            ' Only the library ComboBox and the listed container types are examined; any other
            ' control passes without error.
            If TypeOf container Is Smart.Common.ControlLibrary.ComboBox Then

                ' SelectedIndex -1 means no list item is chosen, so typed text that matches no
                ' item does not count as a selection.
                If DirectCast(container, ComboBox).SelectedIndex = -1 Then
                    Throw New TellaNex.Common.Exceptions.InputItemCheckException(container, strErrorString)
                End If

            ElseIf TypeOf container Is GroupBox OrElse _
                   TypeOf container Is Panel OrElse _
                   TypeOf container Is FlowLayoutPanel OrElse _
                   TypeOf container Is TabControl OrElse _
                   TypeOf container Is TableLayoutPanel OrElse _
                   TypeOf container Is SplitContainer Then

                ' The container is treated as a radio group and fails when none of its direct
                ' child radio buttons is checked; radio buttons nested deeper are not looked at.
                If Classes.GetCheckedTrueIndex(container) = -1 Then
                    Throw New TellaNex.Common.Exceptions.InputItemCheckException(container, strErrorString)
                End If

            End If

        Catch ex As Exception
            ' Rethrows with the original stack trace, so callers see the InputItemCheckException
            ' or framework exception unchanged.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' uReCOenv`FbN
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    Public Sub CheckLengthExceeds(ByVal ctrl As Control, ByVal maxByteLength As Integer)

        Try

            'gp\̃ebLOCXւ̃`FbN
            Dim valueLength As Integer = Smart.Common.ClassLibrary.StringUtility.GetByteLength(ctrl.Text)
            Dim strErrorString As String = m_tip.GetToolTip(ctrl)

            ' Only a length strictly greater than the limit fails. With maxByteLength 10, a text
            ' of 10 bytes passes and 11 bytes throws. The measure is bytes from GetByteLength, not
            ' characters, and empty text (0) always passes.
            If maxByteLength < valueLength Then
                Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' NC[ 
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    Public Sub CheckNotInput(ByVal ctrl As Control)

        Dim strErrorString As String               'G[bZ[Wp
        Dim strTargetString As String = String.Empty    '͒

        Try
            strErrorString = m_tip.GetToolTip(ctrl)

            ' A control without children is judged by its own Text; a control with children is
            ' judged by the combined text of its direct children.
            If ctrl.Controls.Count = 0 Then

                If TypeOf ctrl Is Smart.Common.ControlLibrary.MaskedTextBox Then
                    ' An incomplete mask counts as empty even when some positions are filled, so a
                    ' partly typed masked value fails like a blank one.
                    If DirectCast(ctrl, MaskedTextBox).MaskCompleted = True Then
                        strTargetString = ctrl.Text.Trim
                    Else
                        strTargetString = String.Empty
                    End If
                Else
                    strTargetString = ctrl.Text.Trim
                End If

            Else

                '͈̔͂A͒𖞂Ă
                Dim childCtrl As Control
                For Each childCtrl In ctrl.Controls
                    ' Because the texts are joined, the container passes when any single child has
                    ' non-blank text and fails only when every child is blank.
                    strTargetString &= childCtrl.Text.Trim
                Next

            End If

            ' The Trim calls above make whitespace-only input count as missing.
            If strTargetString = String.Empty Then
                Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' ̃J[\̒ęLő̒ƈv̂Ă邩`FbN
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <param name="maxByteLength"></param>
    ''' <remarks></remarks>
    Public Sub CheckLengthNotEqual(ByVal ctrl As Control, ByVal maxByteLength As Integer)

        Try

            'gp\̃ebLOCXւ̃`FbN
            Dim valueLength As Integer = Smart.Common.ClassLibrary.StringUtility.GetByteLength(ctrl.Text)
            Dim strErrorString As String = m_tip.GetToolTip(ctrl)

            ' An exact match is required. With maxByteLength 8, texts of 7 or 9 bytes both throw,
            ' and so does empty text.
            If maxByteLength <> valueLength Then
                Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' lcؑւ`FbN
    ''' </summary>
    ''' <param name="ctrlFrom"></param>
    ''' <param name="ctrlTo"></param>
    ''' <remarks></remarks>
    Public Sub CheckGreater(ByVal ctrlFrom As Control, ByVal ctrlTo As Control, ByVal title As String)

        Try
            'G[bZ[W̐ݒ
            Dim strErrorString As String = String.Format("{0}の入力範囲が正しくありません", title)

            'l͔̔߂Ă210]
            If ctrlTo.Text < ctrlFrom.Text Then
                ' Reached when To's text sorts before From's as strings, not as numbers or dates:
                ' "10" in To against "9" in From compares as smaller and throws. Equal texts pass,
                ' and the error is attached to ctrlFrom.
                Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrlFrom, strErrorString)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' l`̃`FbN
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    Public Sub CheckNotNumeric(ByVal ctrl As Control, ByVal title As String)
        Try
            'G[bZ[W̐ݒ
            Dim strErrorString As String = String.Format("{0}の入力形式が正しくありません", title)

            'l`̃`FbN
            If IsNumeric(ctrl.Text) Then
                ' IsNumeric is False for empty text, so a blank field also throws here with the
                ' format message.
                Exit Sub
            End If

            '`_CAOGebZ[W𑗏o
            Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' t`̃`FbN
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    Public Sub CheckNotDate(ByVal ctrl As Control, ByVal title As String)

        Try
            'G[bZ[W̐ݒ
            Dim strErrorString As String = String.Format("{0}の入力形式が正しくありません", title)

            'l`̃`FbN
            If IsDate(ctrl.Text) Then
                ' IsDate parses with the current culture, so which date texts are accepted depends
                ' on the machine's regional settings.
                Exit Sub
            End If

            '`_CAOGebZ[W𑗏o
            Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' [0ȏ̃`FbN
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <remarks></remarks>
    Public Sub CheckNotExistsRow(ByVal ctrl As Control, ByVal title As String)

        Try

            'G[bZ[W̐ݒ
            Dim strErrorString As String = String.Format("{0}のデータが存在しません", title)

            ' Only DataGridView and ListBox are counted; other control types pass.
            If TypeOf ctrl Is DataGridView Then
                '[0̏ꍇl[𔲂܂`
                If DirectCast(ctrl, DataGridView).Rows.Count = 0 Then
                    ' Rows.Count includes the new-row placeholder when the grid allows adding
                    ' rows, so such a grid has a count of at least 1 here.
                    Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)
                End If

            ElseIf TypeOf ctrl Is ListBox Then
                '[0̏ꍇl[𔲂܂`
                If DirectCast(ctrl, ListBox).Items.Count = 0 Then
                    Throw New TellaNex.Common.Exceptions.InputItemCheckException(ctrl, strErrorString)
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' SECOmvǏI
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()

        ' Only drops this object's reference; the ToolTip itself is not disposed and stays with
        ' whoever created it.
        If m_tip IsNot Nothing Then
            m_tip = Nothing
        End If

    End Sub

End Class
