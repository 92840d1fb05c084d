' Holds the employee form's shared helpers: checks before saving and before deleting, resetting
' the form, handling radio buttons by their text, and showing the edit mode. CheckBeforeEntry runs
' the field checks through a CheckLibrary and then calls CheckInputJoiningComany, which looks
' through the work history list. Each check reports failure by raising an exception, which is
' rethrown to the caller. SetEditMode stores the mode in m_editMode and updates the title label.
' ClearFormView empties the controls that both entry checks read.
#Region " Imports "
Imports TellaNex.Common
#End Region

Partial Public Class EmployeeInput
    Inherits Common.Forms.InputLogBaseForm

    '>>>社員情報の状態

#Region " 汎用処理 "

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub CheckBeforeEntry()

        ' Set to Nothing first so the Finally block can test it even when the constructor throws.
        Dim itemCheck As CheckLibrary = Nothing

        Try
            ' The checker is built with the form's tooltip control, ttipDescription.
            itemCheck = New CheckLibrary(Me.ttipDescription)

            '>>>社員番号
            itemCheck.CheckNotInput(txtEmployeeNo)
            ' Most fields are checked for presence and then for length; an exception from any
            ' check skips all the checks after it.
            itemCheck.CheckLengthExceeds(txtEmployeeNo, MAX_LEN_CD)
            '>>>雇用形態
            itemCheck.CheckNotInput(lblEmploymentClassID)
            ' The employment class is checked through its ID label, not the name box, so it counts
            ' as entered only when that label holds a value.
            itemCheck.CheckLengthExceeds(lblEmploymentClassID, 40)
            '>>>苗字
            itemCheck.CheckNotInput(txtFamilyName)
            itemCheck.CheckLengthExceeds(txtFamilyName, 40)
            '>>>名前
            itemCheck.CheckNotInput(txtFirstName)
            itemCheck.CheckLengthExceeds(txtFirstName, 40)
            '>>>苗字(ふりがな)
            itemCheck.CheckLengthExceeds(txtFamilyNameKana, 40)
            '>>>名前(ふりがな)
            itemCheck.CheckLengthExceeds(txtFirstNameKana, 40)
            '>>>性別
            itemCheck.CheckNoSelect(flpSex)
            '>>>生年月日
            itemCheck.CheckNotInput(txtBirthday)
            ' The full birthday text must be present, within DATE_LENGTH and a valid date;
            ' CheckNotDate also gets the birthday caption text.
            itemCheck.CheckLengthExceeds(txtBirthday, DATE_LENGTH)
            itemCheck.CheckNotDate(txtBirthday, lblBirthdayTitle.Text)
            ' The era, year, month and day parts are optional and only length-checked, with limits
            ' 4, 2, 2 and 2.
            itemCheck.CheckLengthExceeds(txtBirthdayEra, 4)
            itemCheck.CheckLengthExceeds(txtBirthdayYear, 2)
            itemCheck.CheckLengthExceeds(txtBirthdayMonth, 2)
            itemCheck.CheckLengthExceeds(txtBirthdayDay, 2)
            '>>>郵便番号
            itemCheck.CheckNotInput(txtZipCode)
            ' The zip code is the only address field that is required.
            itemCheck.CheckLengthExceeds(txtZipCode, MAX_LEN_ZIPCODE)
            '>>>都道府県
            itemCheck.CheckLengthExceeds(txtPrefecture, MAX_LEN_PREFECTURES)
            '>>>郡市区
            itemCheck.CheckLengthExceeds(txtCity, MAX_LEN_ADDRESS)
            '>>>町村・番地
            itemCheck.CheckLengthExceeds(txtAddressNO, MAX_LEN_ADDRESS)
            '>>>それ以降
            itemCheck.CheckLengthExceeds(txtAddressOther, MAX_LEN_ADDRESS)
            '>>>電話番号
            itemCheck.CheckLengthExceeds(txtTelephone, MAX_LEN_TEL)
            '>>>携帯電話
            itemCheck.CheckLengthExceeds(txtPortablephone, MAX_LEN_TEL)
            '>>>メールアドレス
            itemCheck.CheckLengthExceeds(txtMailAddress, MAX_LEN_MAILADDRESS)
            '>>>携帯メールアドレス
            itemCheck.CheckLengthExceeds(txtPortableMailAddress, MAX_LEN_MAILADDRESS)
            '>>>入社情報
            CheckInputJoiningComany()

        Catch ex As Common.Exceptions.InputItemCheckException

            ' Both Catch blocks rethrow with a bare Throw, which keeps the stack trace; the
            ' Finally block still runs first.
            Throw

        Catch ex As Exception

            Throw

        Finally
            '>>>解放処理
            If (Not itemCheck Is Nothing) Then
                ' Runs whether the checks pass or fail, so the checker is always disposed.
                itemCheck.Dispose()
            End If
            itemCheck = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 入社情報の登録チェック
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub CheckInputJoiningComany()
        ' Stays False unless a work history entry is found whose first word is the joining marker.
        Dim proc As Boolean = False
        Dim strAryHistory() As String

        Try
            '~~~作成した就業履歴履歴から入社情報が登録されているかどうか確認
            For strScope As Integer = 0 To lstWorkHistory.Items.Count - 1
                ' Each item's text is split on single spaces and only the first token is compared.
                ' For example, "入社 2010/04/01" gives "入社" and matches, but an item with a leading
                ' space gives an empty first token and does not match.
                strAryHistory = lstWorkHistory.Items.Item(strScope).ToString.Split(" "c)
                If strAryHistory(0) = "入社" Then
                    proc = True
                    Exit For
                End If
            Next

            ' An empty list skips the loop, so proc stays False and the check fails.
            If (proc = False) Then
                ' This is a plain Exception, not an InputItemCheckException, so in
                ' CheckBeforeEntry it is rethrown through the general Catch.
                Throw New System.Exception("必須項目です。就業履歴に入社日付の登録が必要です")
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' 削除時における事前チェック処理を行います
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub CheckBeforeDelete()

        Dim employeeID As Decimal
        Dim dtTransferApplicationB As Business.dtTransferApplicationB

        Try
            '>>>社員マスタID取得
            employeeID = CDec(Me.lblEmployeeID.Text)

            '>>>該当社員が異動申請されているかチェック
            dtTransferApplicationB = New Business.dtTransferApplicationB
            ' Deleting is blocked if even one transfer application row exists for this employee.
            If (dtTransferApplicationB.GetApplicationRows(employeeID) > 0) Then
                Throw New Common.Exceptions.InputItemCheckException(Nothing, _
                    "異動申請で申請している社員は削除できません")
            End If

        Catch ex As Common.Exceptions.InputItemCheckException

            Throw

        Catch ex As Exception

            Throw

        Finally
            '>>>解放処理
            dtTransferApplicationB = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' フォームクリア（リセット）
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub ClearFormView()

        Try
            '>>>社員情報
            '~~~社員番号
            Me.txtEmployeeNo.Clear()
            '~~~雇用形態名
            Me.txtEmploymentClassName.Clear()
            ' The ID label is cleared too, so the employment class check fails until a class is
            ' chosen again.
            Me.lblEmploymentClassID.Text = String.Empty
            '~~~苗字(ふりがな)
            Me.txtFamilyNameKana.Clear()
            '~~~名前(ふりがな)
            Me.txtFirstNameKana.Clear()
            '~~~苗字
            Me.txtFamilyName.Clear()
            '~~~名前
            Me.txtFirstName.Clear()
            '~~~性別
            Me.rdoSex1.Checked = True
            '~~~生年月日
            Me.txtBirthday.Clear()
            ' The split birthday parts are cleared along with the full date so that no old parts
            ' remain.
            Me.txtBirthdayEra.Clear()
            Me.txtBirthdayYear.Clear()
            Me.txtBirthdayMonth.Clear()
            Me.txtBirthdayDay.Clear()
            '~~~年齢
            Me.lblAge.Text = String.Empty
            '~~~写真（登録時に画像を読むので、消去と同じく既定の写真にする）
            SetDefaultImage()
            '~~~郵便番号
            Me.txtZipCode.Clear()
            '~~~都道府県
            Me.txtPrefecture.Clear()
            '~~~郡市区
            Me.txtCity.Clear()
            '~~~町村
            Me.txtAddressNO.Clear()
            '~~~それ以降
            Me.txtAddressOther.Clear()
            '~~~電話番号
            Me.txtTelephone.Clear()
            '~~~携帯電話
            Me.txtPortablephone.Clear()
            '~~~メールアドレス
            Me.txtMailAddress.Clear()
            '~~~携帯メールアドレス
            Me.txtPortableMailAddress.Clear()
            '~~~部課
            Me.lblSectionName1.Text = String.Empty
            ' All five section labels are cleared, whatever the depth of the previous employee's
            ' section.
            Me.lblSectionName2.Text = String.Empty
            Me.lblSectionName3.Text = String.Empty
            Me.lblSectionName4.Text = String.Empty
            Me.lblSectionName5.Text = String.Empty
            '~~~役職
            Me.lblPostName.Text = String.Empty
            '~~~学歴
            Me.txtSchoolName.Clear()
            Me.txtSchoolTiming.Clear()
            ' Each history list is cleared along with the entry boxes that feed it.
            Me.lstSchoolHistory.Items.Clear()
            '~~~経歴
            Me.txtCompanyName.Clear()
            Me.txtCompanyTiming.Clear()
            Me.lstCompanyHistory.Items.Clear()
            '~~~資格
            Me.txtQualificationName.Clear()
            Me.txtQualificationTiming.Clear()
            Me.lstQualification.Items.Clear()
            ' The qualification list, its ID list and its delete list are cleared together, so
            ' none keeps entries from the previous employee.
            Me.lstQualificationID.Items.Clear()
            Me.lstQualificationDelete.Items.Clear()
            '~~~就業履歴履歴
            Me.txtWorkTiming.Clear()
            ' Once this list is cleared, CheckInputJoiningComany fails until a joining entry is
            ' added again.
            Me.lstWorkHistory.Items.Clear()
            Me.lstWorkHistoryID.Items.Clear()
            Me.lstWorkHistoryDelete.Items.Clear()
            Me.lstSchoolName.Items.Clear()
            Me.lstCompanyName.Items.Clear()

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' コンテナ内部コントロールのチェック処理（選択）
    ''' </summary>
    ''' <param name="container">オブジェクトコンテナ</param>
    ''' <param name="searchValue">検索条件</param>
    ''' <remarks>
    ''' searchValue と一致する値が選択（チェック）される</remarks>
    Private Sub CheckedContainer(ByVal container As Control, ByVal searchValue As String)

        Try
            '>>>コンテナ内の全コントロールから検索
            For Each ctl As Control In container.Controls
                ' Only direct child controls of this RadioButton type are visited; nested
                ' containers are not searched. Each button's Checked is set to whether its text
                ' exactly equals searchValue (case-sensitive), so if nothing matches, every button
                ' is unchecked.
                If (TypeOf ctl Is Smart.Common.ControlLibrary.RadioButton) Then
                    '>>>コントロール識別
                    CType(ctl, Smart.Common.ControlLibrary.RadioButton).Checked _
                    = (ctl.Text.Equals(searchValue))
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' コンテナの内部の選択されている値を列挙体でリターン
    ''' </summary>
    ''' <param name="container">コントロールコンテナ</param>
    ''' <param name="enumType">対象の列挙体の型</param>
    ''' <returns>列挙体で指定された定数値（該当する定数が見つからない場合はNothingをリターン）</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ConvertEnumObject( _
        ByVal container As Control, _
        ByVal enumType As Type) As Object

        Try
            ' The checked text is parsed as an enum member name or numeric value.
            Dim enumText As String = Classes.GetCheckedTrueText(container)

            Return [Enum].Parse(enumType, enumText)

        Catch ex As ArgumentException
            ' Enum.Parse raises ArgumentException, or its subclass ArgumentNullException, for
            ' empty, null or unknown text, so those cases return Nothing.
            Return Nothing

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' 社員情報の編集状態の切り替え
    ''' </summary>
    ''' <param name="editMode">
    ''' 設定する編集状態を指定します
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetEditMode(ByVal editMode As DataRowState)

        '>>>社員情報状態設定
        m_editMode = editMode

        '>>>編集状態のタイトル設定
        Select Case m_editMode

            ' Only Added and Modified change the title. Any other state still updates m_editMode
            ' but leaves the label as it was.
            Case DataRowState.Added
                Me.lblEditModeTitle.BackColor = Color.Blue
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "新規"

            Case DataRowState.Modified
                Me.lblEditModeTitle.BackColor = Color.Orange
                Me.lblEditModeTitle.ForeColor = Color.White
                Me.lblEditModeTitle.Text = "更新"

        End Select

    End Sub

#End Region

End Class
