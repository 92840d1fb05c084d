' Shared helpers used across forms: finding the checked radio button in a container, turning login
' information into an encrypted comma-separated string and back, shaping SQL LIKE patterns, and
' building preset DataGridView columns. EncryptLoginInfo and DecryptLoginInfo depend on each
' other. The nine fields must be written and read in the same order with the same separator, and
' each field's text form must parse back with the conversion that DecryptLoginInfo applies. Each
' column builder returns a new column whose Name equals its DataPropertyName, so code can address
' the column by its bound field name. The class keeps no state between calls.
Imports Smart.Common.ClassLibrary
Imports System.Windows.Forms
Imports Smart.Common.ControlLibrary
Imports TellaNex.Define

''' <summary>
''' ̑ėp֐W
''' </summary>
''' <remarks></remarks>
Public Class Classes
#Region " }N "

    ''' <summary>
    ''' Joins the login fields before encryption and splits them after decryption. A round trip
    ''' works only when no field's text contains a comma, because an extra comma shifts every later
    ''' field by one position.
    ''' </summary>
    Private Const LoginInfoSeparator As Char = ","c

#End Region

    ''' <summary>
    ''' RA̔̓ČŌbNɂ蔻肳ꂽChECfbNXԍԂ܂B
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetCheckedTrueIndex(ByVal container As Control) As Integer

        ' Stays -1 when no radio button is checked, including when the container has no children.
        Dim rtnIndex As Integer = -1
        Dim rtnCheck As Control

        Try

            '[vY3 RXC 190
            For i As Integer = 0 To container.Controls.Count - 1

                rtnCheck = container.Controls(i)

                ' Both the library RadioButton and the standard one are recognised. Other children
                ' are skipped but still count toward the index: children [Label, unchecked
                ' RadioButton, checked RadioButton] give 2. The index is a position in Controls,
                ' not in tab order.
                If TypeOf rtnCheck Is Smart.Common.ControlLibrary.RadioButton Then
                    If DirectCast(container.Controls(i), Smart.Common.ControlLibrary.RadioButton).Checked = True Then
                        rtnIndex = i
                        ' Stops at the first checked button, so if several buttons in one
                        ' container are checked, the lowest index wins.
                        Exit For
                    End If
                ElseIf TypeOf rtnCheck Is System.Windows.Forms.RadioButton Then
                    If DirectCast(container.Controls(i), System.Windows.Forms.RadioButton).Checked = True Then
                        rtnIndex = i
                        Exit For
                    End If
                End If

            Next

            Return rtnIndex

        Catch ex As Exception
            Throw
        Finally
            ' Runs after the return value is taken, so clearing the local variable does not affect
            ' the result.
            rtnCheck = Nothing
        End Try

    End Function

    ''' <summary>
    ''' RA̓TeLXgԂ܂B
    ''' </summary>
    ''' <returns>`FbN̓e`FbN͗뎚s</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCheckedTrueText(ByVal container As Control) As String

        Dim rtnText As String
        Dim rtnIndex As Integer = -1

        ' Children that are not radio buttons are skipped. If no button is checked, the index
        ' stays -1 and the text is empty.
        Try

            '[vY3 RXC 190
            For i As Integer = 0 To container.Controls.Count - 1

                ' Only the standard RadioButton type is tested here, whereas GetCheckedTrueIndex
                ' tests the library type first. The caller receives the checked button's caption
                ' text rather than a position.
                If TypeOf container.Controls(i) Is System.Windows.Forms.RadioButton AndAlso DirectCast(container.Controls(i), System.Windows.Forms.RadioButton).Checked = True Then
                    rtnIndex = i
                    Exit For
                End If

            Next

            'Tag͒̒l̈ێðŎg
            rtnText = If(rtnIndex < 0, String.Empty, container.Controls(rtnIndex).Text)

        Catch ex As Exception
            Throw
        End Try

        Return rtnText

    End Function

    ''' <summary>
    ''' OCî𕜍on܂
    ''' </summary>
    ''' <returns>Ɏn[鏇ɁAO1ID,OẼTqΎӎv`HAihĂ</returns>
    ''' <remarks></remarks>
    Public Shared Function DecryptLoginInfo(ByVal loginInfo As String) As StructureDefine.LoginInfoStructure

        Dim objCrypto As Smart.Common.Crypto.CryptoString = Nothing
        Dim strTemp As String
        Dim strSplit As String()
        Dim rtnLoginInfo As New StructureDefine.LoginInfoStructure

        Try

            '̕
            objCrypto = New Smart.Common.Crypto.CryptoString
            ' Decrypts with the Standard crypto type; EncryptLoginInfo uses the same type, and the
            ' round trip depends on that match.
            strTemp = objCrypto.DecryptString(loginInfo, Smart.Common.Crypto.CryptoType.Standard)

            'J}͕̂
            strSplit = strTemp.Split(LoginInfoSeparator)

            With rtnLoginInfo
                ' Positions 0 to 8 follow the Add order in EncryptLoginInfo. Fewer than nine parts
                ' raise IndexOutOfRangeException. A non-numeric ID, an unparsable date or a
                ' non-integer license type raises InvalidCastException from the conversion.
                .OperatorID = CDec(strSplit(0)) 'Ǝ҃R[h
                .OperatorName = strSplit(1)
                .LoginID = strSplit(2)
                .Authority = strSplit(3)
                ' Parses the date-only text that EncryptLoginInfo writes, so SystemDate comes back
                ' with a midnight time.
                .SystemDate = CDate(strSplit(4))
                ' The number written by CStr is converted through Integer into LicenseTypes; any
                ' integer is accepted, whether or not it names a defined member.
                .LicenseType = CType(CInt(strSplit(5)), EnumDefine.LicenseTypes)
                .LicenseNo = strSplit(6)
                .Licenser = strSplit(7)
                .TimeLimit = strSplit(8)
            End With

            Return rtnLoginInfo


        Catch ex As Exception
            Throw
        Finally
            objCrypto = Nothing
            ' Finally runs after the return value is taken, so setting rtnLoginInfo to Nothing
            ' does not change what the caller receives.
            rtnLoginInfo = Nothing
            strSplit = Nothing
        End Try

    End Function

    ''' <summary>
    ''' OCî񂽂Í𐶐Ԃ܂
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EncryptLoginInfo(ByVal loginInfo As StructureDefine.LoginInfoStructure) As String

        ' Collects the fields in the fixed order that DecryptLoginInfo reads back by index.
        Dim lstStr As New ArrayList
        Dim objCrypto As Smart.Common.Crypto.CryptoString

        Try
            With loginInfo
                lstStr.Add(.OperatorID.ToString)        'Ǝ҃R[h
                lstStr.Add(.OperatorName)                   'OCID
                lstStr.Add(.LoginID)
                lstStr.Add(.Authority)
                ' Only the date part is kept, so any time of day in SystemDate is lost. In a .NET
                ' custom format, "/" is replaced by the current culture's date separator, which
                ' CDate then parses under the same culture.
                lstStr.Add(.SystemDate.ToString("yyyy/MM/dd"))
                ' CStr on an enum gives its underlying number, which DecryptLoginInfo reads back
                ' with CInt.
                lstStr.Add(CStr(.LicenseType))
                lstStr.Add(.LicenseNo)
                lstStr.Add(.Licenser)
                lstStr.Add(.TimeLimit)
            End With

            '
            objCrypto = New Smart.Common.Crypto.CryptoString
            ' ToArray(GetType(String)) yields a typed String() for Join. The joined text is
            ' encrypted with the Standard type that DecryptLoginInfo expects.
            Return objCrypto.EncryptString(Join(CType(lstStr.ToArray(GetType(String)), String()), LoginInfoSeparator), Smart.Common.Crypto.CryptoType.Standard)

        Catch ex As Exception
            Throw
        Finally
            objCrypto = Nothing
            lstStr = Nothing
        End Try

    End Function


    ''' <summary>
    ''' LIKE̒l
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks>%%</remarks>
    Public Overloads Shared Function FormatLIKEString(ByVal value As String) As String

        Dim strRtn As String

        Try
            strRtn = value
            ' An empty or Nothing value becomes "%" and matches everything, because VB treats
            ' Nothing as equal to String.Empty. Any other value is wrapped for a contains match:
            ' "abc" becomes "%abc%". Any % or _ inside value passes through unchanged and acts as
            ' a wildcard.
            If strRtn = String.Empty Then
                strRtn = "%"
            Else
                strRtn = String.Format("%{0}%", strRtn)
            End If

            Return strRtn

        Catch ex As Exception
            Throw
        End Try

    End Function


#Region " DBGrigݒ "

    ''' <summary>
    ''' `FbNbNACeݒ肵ԂĂ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakeDataGridViewCheckBoxColumn(ByVal dataPropertyName As String, _
                                                                    ByVal headerText As String, _
                                                                    ByVal width As Integer, _
                                                                    ByVal [readOnly] As Boolean, _
                                                                    ByVal visible As Boolean, _
                                                                    Optional ByVal resizable As DataGridViewTriState = DataGridViewTriState.True, _
                                                                    Optional ByVal frozen As Boolean = False, _
                                                                    Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, _
                                                                    Optional ByVal toolTipText As String = "") As DataGridViewColumn

        Dim chkColumn As New DataGridViewCheckBoxColumn
            With chkColumn
                ' Name is set to the same field name below, so the column can be found with
                ' Columns(dataPropertyName).
                .DataPropertyName = dataPropertyName   'ݒ肵ȂƃGbȓłȂ
                .Frozen = frozen                                     'Œ胂[h
                .HeaderText = headerText                     'w\iQr^[[j
                .ReadOnly = [readOnly]                           'ǂݎp[h
                .Resizable = resizable             'T CY𑀍\
                .Name = dataPropertyName                '̎g
                .ToolTipText = toolTipText                   '\
                .Visible = visible                                   'p[h
                .Width = width                                       'w̕
                .SortMode = sortMode                         'ySORTMODEFLTg

                ' Read-only columns get a LightGray background. Editable ones use Color.Empty, so
                ' the grid's own default cell color shows.
                If .ReadOnly = True Then
                    .DefaultCellStyle.BackColor = Color.LightGray
                Else
                    .DefaultCellStyle.BackColor = Color.Empty
                End If
            End With
            ' A new column is built on every call, so each grid needs its own call rather than a
            ' shared instance.
            Return chkColumn

    End Function

    ''' <summary>
    ''' tLXgbNX쐬AݒԂ֐
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakeDataGridViewTextBoxColumn(ByVal dataPropertyName As String, _
                                                                   ByVal headerText As String, _
                                                                   ByVal width As Integer, _
                                                                   ByVal [readOnly] As Boolean, _
                                                                   ByVal visible As Boolean, _
                                                                   Optional ByVal textAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, _
                                                                   Optional ByVal resizable As DataGridViewTriState = DataGridViewTriState.True, _
                                                                   Optional ByVal frozen As Boolean = False, _
                                                                   Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, _
                                                                   Optional ByVal maxLength As Integer = 32767, _
                                                                   Optional ByVal toolTipText As String = "") As DataGridViewColumn

        Dim txtColumn As New DataGridViewTextBoxColumn
            With txtColumn
                .DataPropertyName = dataPropertyName   'ݒ肵ȂƃGbȓłȂ
                .Frozen = frozen                                     'Œ胂[h
                .HeaderText = headerText                     'w\iQr^[[j
                ' Limits typed characters while a cell is edited; the default 32767 is the same as
                ' the column type's own default.
                .MaxInputLength = maxLength                      'ő̓
                .Name = dataPropertyName                '̎g
                .ReadOnly = [readOnly]                           'ǂݎp[h
                .Resizable = resizable             'T CY𑀍\
                .ToolTipText = toolTipText                       '\
                .Width = width                                       'w̕
                .Visible = visible                               'p[h
                .DefaultCellStyle.Alignment = textAlign          '̕\
                .SortMode = sortMode                             'ySORTMODEFLTg

                If .ReadOnly Then
                    ' Uses the shared ReadOnlyCellBackColor constant, unlike the check-box
                    ' builder's fixed LightGray.
                    .DefaultCellStyle.BackColor = ConstantDefine.ReadOnlyCellBackColor
                Else
                    .DefaultCellStyle.BackColor = Color.Empty
                End If

            End With

            Return txtColumn

    End Function

    ''' <summary>
    ''' RCbNX쐬AݒԂ֐
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakeDataGridViewDataGridViewComboBoxColumn(ByVal displayMember As String, _
                                                                               ByVal valueMember As String, _
                                                                               ByVal dataSorce As Object, _
                                                                               ByVal headerText As String, _
                                                                               ByVal width As Integer, _
                                                                               ByVal [readOnly] As Boolean, _
                                                                               ByVal visible As Boolean, _
                                                                               Optional ByVal dropDownWidth As Integer = 1, _
                                                                               Optional ByVal maxDropDownItems As Integer = 8, _
                                                                               Optional ByVal textAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, _
                                                                               Optional ByVal resizable As DataGridViewTriState = DataGridViewTriState.True, _
                                                                               Optional ByVal frozen As Boolean = False, _
                                                                               Optional ByVal displayStyle As DataGridViewComboBoxDisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton, _
                                                                               Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, _
                                                                               Optional ByVal toolTipText As String = "") As DataGridViewComboBoxColumn

        Dim cntColumn As New DataGridViewComboBoxColumn
            With cntColumn
                .Frozen = frozen                                     'Œ胂[h
                ' The value member also serves as DataPropertyName and Name. The grid's source
                ' must therefore expose a field with the same name as the list's value field; the
                ' cell stores that value and shows the matching DisplayMember text.
                .DataPropertyName = valueMember                  'ݒ肵ȂƃGbȓłȂ
                .HeaderText = headerText                         'w\iQr^[[j
                ' MinimumWidth equals the initial Width, so users cannot drag the column narrower
                ' than width.
                .MinimumWidth = width                            'ŏ
                .Name = valueMember                              '̎g
                ' Unlike the text and check-box builders, read-only here leaves the background
                ' color unchanged.
                .ReadOnly = [readOnly]                           'ǂݎp[h
                .Resizable = resizable             'T CY𑀍\
                .ToolTipText = toolTipText                       '\
                .Width = width                                   '1̕
                .Visible = visible                               'p[h
                .AutoComplete = True                             'ŃVXe蕪͂Ȃ悤ɂ䂦O͒̕l
                .DisplayMember = displayMember                   '\(Ae)
                .ValueMember = valueMember                       'l(ID)
                .DataSource = dataSorce                          'f[^\[X
                .DropDownWidth = dropDownWidth                   'h~
                .MaxDropDownItems = maxDropDownItems             'h~X1_E
                ' With this True, displayStyle applies only to the current cell, and the other
                ' cells in the column do not use it.
                .DisplayStyleForCurrentCellOnly = True           'f[^O@݂̂{^\
                .DisplayStyle = displayStyle             'tH\
                .DefaultCellStyle.Alignment = textAlign          '̕\
                .SortMode = sortMode                             'ySORTMODEFLTg
            End With

            Return cntColumn

    End Function

    ''' <summary>
    ''' MaskTextBoxbNX쐬AݒԂ֐
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakeDataGridViewMaskedTextBoxColumn(ByVal dataPropertyName As String, _
                                                                         ByVal headerText As String, _
                                                                         ByVal width As Integer, _
                                                                         ByVal [readOnly] As Boolean, _
                                                                         ByVal visible As Boolean, _
                                                                         ByVal mask As String, _
                                                                         Optional ByVal textAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, _
                                                                         Optional ByVal resizable As DataGridViewTriState = DataGridViewTriState.True, _
                                                                         Optional ByVal frozen As Boolean = False, _
                                                                         Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, _
                                                                         Optional ByVal toolTipText As String = "") As Smart.Common.ControlLibrary.DataGridViewMaskedTextBoxColumn

        Dim maskColumn As New Smart.Common.ControlLibrary.DataGridViewMaskedTextBoxColumn
            With maskColumn
                .DataPropertyName = dataPropertyName   'ݒ肵ȂƃGbȓłȂ
                .Frozen = frozen                                     'Œ胂[h
                .HeaderText = headerText                     'w\iQr^[[j
                ' The mask is applied to cell input while editing, so values are shaped to this
                ' pattern.
                .Mask = mask                                         'p`̎w
                ' As with the combo-box column, MinimumWidth equals Width, so the column cannot be
                ' narrowed below width.
                .MinimumWidth = width                            'ŏ
                .Name = dataPropertyName                '̎g
                .ReadOnly = [readOnly]                           'ǂݎp[h
                .Resizable = resizable             'T CY𑀍\
                .ToolTipText = toolTipText                   '\
                .Width = width                                       'w̕
                .Visible = visible                                   'p[h
                .DefaultCellStyle.Alignment = textAlign      '̕\
                .SortMode = sortMode                             'ySORTMODEFLTg
                ' A space prompt character makes unfilled mask positions appear blank instead of
                ' showing a visible placeholder.
                .PromptChar = " "c
            End With

            Return maskColumn

    End Function

#End Region

End Class
