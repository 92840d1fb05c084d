' Fills the tooltips, manages the photo box, and moves employee records between the database layer
' and the form controls. The navigation, new, delete and save routines each create a dtEmployeeB
' and ask it for a DataSet. SetInfoForEmployee receives that DataSet, sends each table by name to
' a Set…Info method, and stores the DataSet in m_employeeData along with the edit mode. Each photo
' loader disposes the current picPhoto image before loading a new one, and SetDefaultImage also
' deletes the stored photo file named after lblEmployeeID. Helper methods rethrow exceptions
' unchanged, while the photo menu and reference button handlers show them as exclamation messages.
Option Explicit On

Imports Smart.Common.ClassLibrary
Imports TellaNex.Define
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Reflection
Imports TellaNex.Business
Imports Smart.Common.ControlLibrary

Partial Public Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    ''' <summary>
    ''' ToolTipの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()

        ' Every tooltip is built from the current label, tab and owner title text, so this must
        ' run after those captions are set; any failure is rethrown to the caller.
        Try
            'キャプションを設定
            If OwnerFormTitle = String.Empty Then
                '単独起動
                ttipDescription.SetToolTip(btnEsc, "メニューに戻ります")
            Else
                ' When the form was opened from another screen, the Esc tip names that owner
                ' screen instead of the menu.
                ttipDescription.SetToolTip(btnEsc, String.Format("{0}画面に戻ります", _
                                                                          OwnerFormTitle))
            End If
            ttipDescription.SetToolTip(btnF1, "要望入力画面に遷移します")
            ttipDescription.SetToolTip(btnF2, "データをコピーして新規作成します")
            ttipDescription.SetToolTip(btnF3, "データをクリアして新規作成します")
            ttipDescription.SetToolTip(btnF4, "採用者指定画面に遷移します")
            ttipDescription.SetToolTip(btnF5, "照会画面に遷移します")
            ttipDescription.SetToolTip(btnF6, "前のレコードに移動します")
            ttipDescription.SetToolTip(btnF7, "次のレコードに移動します")
            ttipDescription.SetToolTip(btnF8, "データを削除します")
            ttipDescription.SetToolTip(btnF9, "入力データをクリアします")
            ttipDescription.SetToolTip(btnF10, "所属役職履歴編集画面に遷移します")
            If OwnerFormTitle = String.Empty Then
                '単独起動
                ttipDescription.SetToolTip(btnF11, "入力データを登録し、メニューに戻ります")
            Else
                ' F11 follows the same rule as Esc: its tip names the screen the user returns to
                ' after registering.
                ttipDescription.SetToolTip(btnF11, String.Format("入力データを登録し、{0}画面に戻ります", _
                                                                          OwnerFormTitle))
            End If
            ttipDescription.SetToolTip(btnF12, "入力データを登録します")

            'テキスト入力に対するガイダンス---------------------------
            ttipDescription.SetToolTip(btnEmploymentClassSearch, "雇用区分を検索します")
            ttipDescription.SetToolTip(btnReference, "取り込む写真を参照指定します")
            ttipDescription.SetToolTip(btnAddressSearch, "住所を検索します")
            ttipDescription.SetToolTip(btnSchoolHistoryEntry, "学歴情報をリストに登録します")
            ttipDescription.SetToolTip(btnSchoolHistoryDelete, "学歴情報をリストから削除します")
            ttipDescription.SetToolTip(btnCompanyHistoryEntry, "職歴情報をリストに登録します")
            ttipDescription.SetToolTip(btnCompanyHistoryDelete, "職歴情報をリストから削除します")
            ttipDescription.SetToolTip(btnQualificationSearch, "資格情報を検索します")
            ttipDescription.SetToolTip(btnQualificationEntry, "資格情報をリストに登録します")
            ttipDescription.SetToolTip(btnQualificationDelete, "資格情報をリストから削除します")
            ttipDescription.SetToolTip(btnWorkHistoryEntry, "就業履歴をリストに登録します")
            ttipDescription.SetToolTip(btnWorkHistoryDelete, "就業履歴をリストから削除します")

            ' Length limits come from shared constants and field names from the title labels, so
            ' changing a constant or a label caption changes the tip text with it.
            ttipDescription.SetToolTip(txtEmployeeNo, String.Format("必須項目です。{0}は{1}文字以下で入力してください", _
                                                                       lblEmployeeNoTitle.Text, MAX_LEN_CD))
            ttipDescription.SetToolTip(lblEmploymentClassID, String.Format("必須項目です。{0}は検索ボタンより選択してください", _
                                                           lblEmploymentClassTitle.Text))
            ttipDescription.SetToolTip(txtEmploymentClassName, String.Format("必須項目です。{0}は検索ボタンより選択してください", _
                                                                                       lblEmploymentClassTitle.Text))
            ' The name fields use a literal limit of 20 characters rather than a shared constant;
            ' Fix(20) simply yields 20.
            ttipDescription.SetToolTip(txtFamilyName, String.Format("必須項目です。{0}の{1}は{2}文字以下で入力してください", _
                                                                  lblNameTitle.Text, lblFamilyNameTitle.Text, Fix(20)))
            ttipDescription.SetToolTip(txtFirstName, String.Format("必須項目です。{0}の{1}は{2}文字以下で入力してください", _
                                                                  lblNameTitle.Text, lblFirstNameTitle.Text, Fix(20)))
            ttipDescription.SetToolTip(txtFamilyNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                                lblNameKanaTitle.Text, lblFamilyNameTitle.Text, Fix(20)))
            ttipDescription.SetToolTip(txtFirstNameKana, String.Format("{0}の{1}は{2}文字以下で入力してください", _
                                                              lblNameKanaTitle.Text, lblFirstNameTitle.Text, Fix(20)))
            Dim rdo As RadioButton
            ' The loop variable is typed RadioButton, so every child of flpSex is cast to it, and
            ' any other control type placed in that panel would throw InvalidCastException here.
            For Each rdo In flpSex.Controls
                ttipDescription.SetToolTip(rdo, String.Format("必須項目です。{0}は必ず選択してください", _
                                                            lblSexTitle.Text))
            Next rdo
            ' The panel gets the same tip as its buttons, so hovering anywhere in the sex group
            ' shows the guidance.
            ttipDescription.SetToolTip(flpSex, String.Format("必須項目です。{0}は必ず選択してください", _
                                                           lblSexTitle.Text))
            ttipDescription.SetToolTip(txtBirthday, String.Format("必須項目です。{0}は""yyyy/MM/dd""形式で入力してください", _
                                                            lblBirthdayTitle.Text, DATE_LENGTH))
            ttipDescription.SetToolTip(txtBirthdayEra, "和暦年号は2文字以下で入力してください")
            ttipDescription.SetToolTip(txtBirthdayYear, "和暦年は2文字で入力してください")
            ttipDescription.SetToolTip(txtBirthdayMonth, "月は2文字で入力してください")
            ttipDescription.SetToolTip(txtBirthdayDay, "日は2文字で入力してください")
            ttipDescription.SetToolTip(picPhoto, "写真を取り込んでください")
            ttipDescription.SetToolTip(txtZipCode, String.Format("{0}は{1}文字で入力してください", _
                                                                lblZipCodeTitle.Text, MAX_LEN_ZIPCODE))
            ' The address limits are byte counts divided by BYTE_LANG_JP and truncated with Fix,
            ' which turns them into character counts; a quotient of 12.5 would be shown as 12.
            ttipDescription.SetToolTip(txtPrefecture, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblAllPrefecturesTitle.Text, Fix(MAX_LEN_PREFECTURES / BYTE_LANG_JP)))
            ttipDescription.SetToolTip(txtCity, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblAddress1Title.Text, Fix(MAX_LEN_ADDRESS / BYTE_LANG_JP)))
            ttipDescription.SetToolTip(txtAddressNO, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblAddress2Title.Text, Fix(MAX_LEN_ADDRESS / BYTE_LANG_JP)))
            ttipDescription.SetToolTip(txtAddressOther, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblAddress3Title.Text, Fix(MAX_LEN_ADDRESS / BYTE_LANG_JP)))
            ttipDescription.SetToolTip(txtTelephone, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblTelephoneTitle.Text, MAX_LEN_TEL))
            ttipDescription.SetToolTip(txtPortablephone, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblPortableTitle.Text, MAX_LEN_TEL))
            ttipDescription.SetToolTip(txtMailAddress, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblMailHouseTitle.Text, MAX_LEN_MAILADDRESS))
            ttipDescription.SetToolTip(txtPortableMailAddress, String.Format("{0}は{1}文字以下で入力してください", _
                                                                lblMailPortableTitle.Text, MAX_LEN_MAILADDRESS))
            ' Each history tab page gets a general prompt built from its own caption, and the tips
            ' of its fields repeat that caption as a prefix.
            ttipDescription.SetToolTip(tbpSchoolHistory, String.Format("{0}を入力してください", _
                                                          tbpSchoolHistory.Text))
            ttipDescription.SetToolTip(txtSchoolName, String.Format("{0} {1}は{2}文字以下で入力してください", _
                                                                        tbpSchoolHistory.Text, lblSchoolNameTitle.Text, Fix(MAX_LEN_CD)))
            ' The school, company and qualification timing fields take only a year and month,
            ' while the work history timing at the end asks for a full date.
            ttipDescription.SetToolTip(txtSchoolTiming, String.Format("{0} {1}は""yyyy/MM""形式で入力してください", _
                                                                      tbpSchoolHistory.Text, lblSchoolTimingTitle.Text))
            ttipDescription.SetToolTip(cboSchoolClass, String.Format("{0} {1}は候補より選択してください", _
                                                                          tbpSchoolHistory.Text, lblSchoolClassTitle.Text))
            ttipDescription.SetToolTip(tbpCompanyHistory, String.Format("{0}を入力してください", _
                                                                 tbpCompanyHistory.Text))
            ttipDescription.SetToolTip(txtCompanyName, String.Format("{0} {1}は{2}文字以下で入力してください", _
                                                                        tbpCompanyHistory.Text, lblCompanyNameTitle.Text, Fix(MAX_LEN_CD)))
            ttipDescription.SetToolTip(txtCompanyTiming, String.Format("{0} {1}は""yyyy/MM""形式で入力してください", _
                                                                      tbpCompanyHistory.Text, lblCompanyTimingTitle.Text))
            ttipDescription.SetToolTip(cboCompanyClass, String.Format("{0} {1}は候補より選択してください", _
                                                                          tbpCompanyHistory.Text, lblCompanyClassTitle.Text))
            ttipDescription.SetToolTip(tbpQualification, String.Format("{0}を入力してください", _
                                                                tbpQualification.Text))
            ttipDescription.SetToolTip(txtQualificationName, String.Format("{0} {1}は{2}文字以下で入力してください", _
                                                                       tbpQualification.Text, lblQualificationNameTitle.Text, Fix(MAX_LEN_CD)))
            ttipDescription.SetToolTip(txtQualificationTiming, String.Format("{0} {1}は""yyyy/MM""形式で入力してください", _
                                                                        tbpQualification.Text, lblQualificationTimingTitle.Text))
            ttipDescription.SetToolTip(tbpWorkHistory, String.Format("{0}を入力してください", _
                                                                tbpWorkHistory.Text))
            ttipDescription.SetToolTip(cboWorkClass, String.Format("{0} {1}は候補より選択してください", _
                                                                       tbpWorkHistory.Text, lblWorkClassTitle.Text))
            ttipDescription.SetToolTip(txtWorkTiming, String.Format("{0} {1}は""yyyy/MM/dd""形式で入力してください", _
                                                                      tbpWorkHistory.Text, lblWorkTiming.Text))

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace, leaving display to the
            ' caller.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 写真の変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChange.Click

        ' Reuses the reference button's click handler, so the context-menu change item opens the
        ' same file dialog with the same error handling.
        btnReference.PerformClick()

    End Sub

    ''' <summary>
    ''' 写真の消去
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiClear.Click

        Try
            ' SetDefaultImage does more than show the placeholder: it also deletes the saved photo
            ' file for the current employee ID, so clearing the photo here removes that file from
            ' disk.
            SetDefaultImage()
        Catch ex As Exception
            ' The error is shown to the user instead of being rethrown, because this event handler
            ' is the top of the call chain.
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 写真その他の設定をクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReference.Click

        Try

            ' Using disposes the dialog after it closes, even if loading the chosen image throws.
            Using ofDlg As New OpenFileDialog()
                With ofDlg
                    'デフォルトフォルダ
                    .InitialDirectory = Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
                    'ファイルの種類
                    .Filter = "イメージファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
                    'デフォルトの選択
                    .FilterIndex = 1
                    'ダイアログボックスのタイトル
                    .Title = "表示する写真画像を選択してください"
                    'フォルダの指定を保存する
                    .RestoreDirectory = True
                    '存在するファイルを指定しなければならない
                    .CheckFileExists = True
                    '存在するパスを指定しなければならない
                    .CheckPathExists = True

                    ' A file is loaded only on an OK result. Because CheckFileExists and
                    ' CheckPathExists are set, the returned path points to an existing file.
                    If .ShowDialog() = DialogResult.OK Then
                        SetFileImage(.FileName)
                    End If
                End With
            End Using
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 画像ファイルイメージを写真BOXへ設定します
    ''' </summary>
    ''' <param name="imageFilePath"></param>
    ''' <remarks></remarks>
    Private Sub SetFileImage(ByVal imageFilePath As String)

        ' Declared outside the Try so that Finally can dispose the decoded bitmap whether or not
        ' the copy succeeds.
        Dim bitmap As Bitmap = Nothing

        Try
            '既存の写真エリアを開放
            If Not picPhoto.Image Is Nothing Then
                ' The old image is disposed to release its GDI+ resources, and the property is
                ' cleared so the box does not keep a disposed image if the new load fails.
                picPhoto.Image.Dispose()
                picPhoto.Image = Nothing
            End If

            Using fileStream As New FileStream(imageFilePath, FileMode.Open, FileAccess.Read)

                ' An image from Bitmap.FromStream needs its stream for its whole lifetime, so this
                ' decoded image cannot be shown directly once the Using block closes the stream.
                bitmap = CType(Bitmap.FromStream(fileStream), Bitmap)

                ' New Bitmap(bitmap) draws a standalone copy with no link to the stream, so the
                ' file is not held locked and the displayed image stays valid after the stream
                ' closes.
                picPhoto.Image = New Bitmap(bitmap)

            End Using


        Catch ex As Exception
            Throw
        Finally

            ' The intermediate decoded bitmap is disposed here on success and failure alike; only
            ' the copy assigned to picPhoto survives.
            If Not bitmap Is Nothing Then
                bitmap.Dispose()
            End If
            bitmap = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' バイナリデータを写真BOXへ設定
    ''' </summary>
    ''' <param name="buff"></param>
    ''' <remarks></remarks>
    Private Sub SetBinaryImage(ByVal buff() As Byte)

        Dim bitmap As Bitmap = Nothing

        Try
            '既存の写真エリアを開放
            If Not picPhoto.Image Is Nothing Then
                picPhoto.Image.Dispose()
                picPhoto.Image = Nothing
            End If

            ' Uses the same load-and-copy pattern as SetFileImage, but reads the stored Photo
            ' bytes. A buff of Nothing makes MemoryStream throw, and SetEmployeeInfo calls this
            ' only when Photo is not null.
            Using memoryStream As New MemoryStream(buff)

                bitmap = CType(Bitmap.FromStream(memoryStream), Bitmap)

                ' Copying lets the MemoryStream close while the displayed image remains usable.
                picPhoto.Image = New Bitmap(bitmap)

            End Using


        Catch ex As Exception
            Throw
        Finally

            If Not bitmap Is Nothing Then
                bitmap.Dispose()
            End If
            bitmap = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' デフォルト写真を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDefaultImage()

        Dim photoPath As String
        Dim myAssembly As Assembly

        Try
            '既存の写真エリアを開放
            If Not picPhoto.Image Is Nothing Then
                picPhoto.Image.Dispose()
                picPhoto.Image = Nothing
            End If
            ' The resource name must exactly match the name of the embedded placeholder image.
            ' Otherwise GetManifestResourceStream returns Nothing and the Bitmap constructor
            ' fails.
            Dim defaultPhotoResourceName As String = String.Format("{0}.{1}", _
                                                                    "TellaNex.Personal.Employee", _
                                                                    "noimage.jpg")

            myAssembly = Assembly.GetExecutingAssembly
            picPhoto.Image = New Bitmap(myAssembly.GetManifestResourceStream(defaultPhotoResourceName))

            '写真のファイルが存在していた場合には削除
            photoPath = String.Format("{0}\{1}.jpg", _
                                                   g_systemDataDirPath, _
                                                   lblEmployeeID.Text)
            ' The photo file is named after the internal ID label, so ID 43 gives
            ' g_systemDataDirPath\43.jpg. It is deleted so that no saved photo file remains for an
            ' employee whose form now shows the placeholder.
            If File.Exists(photoPath) Then
                File.Delete(photoPath)
            End If
        Catch ex As Exception
            Throw
        Finally
            myAssembly = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 従業員マスタの対象データを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveLastEmployeeData()

        Dim dtb As dtEmployeeB = Nothing
        Dim ds As DataSet = Nothing

        Try

            ' The form is cleared first, so nothing from the previous record remains in controls
            ' that the loaded DataSet does not fill.
            ClearFormView()

            dtb = New dtEmployeeB
            ' The DataSet goes through SetInfoForEmployee with found at its default of True. If
            ' its dtEmployee table is empty, a new record with the next ID is prepared instead.
            ds = dtb.GetLastData()

            SetInfoForEmployee(ds)

        Catch ex As Exception
            Throw
        Finally

            ' Finally runs whether loading succeeds or throws, so ds is disposed in both cases.
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 従業員マスタの対象データを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveEmployeeData(ByVal employeeID As Decimal)

        Dim dtb As dtEmployeeB = Nothing
        Dim ds As DataSet = Nothing

        Try

            dtb = New dtEmployeeB
            ' Unlike MoveLastEmployeeData, this does not clear the form first. Any control not
            ' filled from the returned DataSet keeps its previous content.
            ds = dtb.GetNowData(employeeID)

            SetInfoForEmployee(ds)

        Catch ex As Exception
            Throw
        Finally

            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 空の従業員レコードを作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveNewEmployeeData(ByVal isFormClear As Boolean)

        Dim dtb As dtEmployeeB = Nothing
        Dim ds As DataSet = Nothing

        Try
            ' isFormClear lets the caller choose whether the current control contents are wiped.
            ' DeleteEmployeeData passes True when neither a next nor a previous record exists.
            If isFormClear Then
                ClearFormView()
            End If

            dtb = New dtEmployeeB
            ' Because found is left at its default of True, an empty dtEmployee table here makes
            ' SetInfoForEmployee add a row with EmployeeID GetMaxID() + 1 and switch to Added
            ' mode.
            ds = dtb.GetEmptyData()

            SetInfoForEmployee(ds)

        Catch ex As Exception
            Throw
        Finally

            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 前の従業員マスタの対象データを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MovePreviousEmployeeData(ByVal employeeID As Decimal) As Boolean

        Dim dtb As dtEmployeeB = Nothing
        Dim ds As DataSet = Nothing
        Dim isFound As Boolean = False

        Try

            ' The lookup is skipped for IDs of 1 or less; for employeeID 1 the function returns
            ' False without a query.
            If 1 < employeeID Then
                dtb = New dtEmployeeB
                ds = dtb.GetPreviousData(employeeID)

                ' isFound starts False and is passed ByRef. An empty result therefore leaves the
                ' form and m_employeeData unchanged and returns False, while a found row is loaded
                ' and sets it to True.
                SetInfoForEmployee(ds, isFound)
            End If

            Return isFound

        Catch ex As Exception
            Throw
        Finally

            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 次の従業員マスタの対象データを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MoveNextEmployeeData(ByVal employeeID As Decimal) As Boolean

        Dim dtb As dtEmployeeB = Nothing
        Dim ds As DataSet = Nothing
        Dim isFound As Boolean = False

        Try

            ' The next record is searched for only while the form is in Modified mode; in any
            ' other mode the function returns False without a query.
            If m_editMode = DataRowState.Modified Then
                dtb = New dtEmployeeB
                ds = dtb.GetNextData(employeeID)

                SetInfoForEmployee(ds, isFound)
            End If

            Return isFound

        Catch ex As Exception
            Throw
        Finally

            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 受験者情報の検索ボタンが押された場合の受験者情報取得
    ''' </summary>
    ''' <param name="examineeNO"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeData(ByVal examineeNO As Decimal)

        Dim dtb As dtExamineeB = Nothing
        Dim ds As DataSet = Nothing

        Try

            ' The form is cleared before the examinee is loaded, and this DataSet goes to
            ' SetInfoFotExaminee rather than SetInfoForEmployee.
            ClearFormView()

            dtb = New dtExamineeB
            ds = dtb.GetExamineeData(examineeNO)

            SetInfoFotExaminee(ds)

        Catch ex As Exception
            Throw
        Finally

            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dtb = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 従業員マスタの情報を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateEmployeeData()

        Dim dtb As dtEmployeeB = Nothing

        Try
            ' The five Get…Info calls run before ExcuteData, which is then handed m_employeeData,
            ' the DataSet last stored by SetInfoForEmployee.
            GetEmployeeInfo()
            GetEmployeeQualificationInfo()
            GetEmployeeSchoolHistoryInfo()
            GetEmployeeCompanyHistoryInfo()
            GetWorkHistoryInfo()

            dtb = New dtEmployeeB
            dtb.ExcuteData(m_employeeData)

            ' After a successful save, the mode becomes Modified even for a new employee. If
            ' ExcuteData throws, the mode and its label stay unchanged.
            SetEditMode(DataRowState.Modified)
            lblEditMode.Text = m_editMode.ToString

        Catch ex As Exception
            Throw
        Finally
            dtb = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 従業員マスタの情報を削除する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteEmployeeData()

        Dim dtb As dtEmployeeB = Nothing

        Try
            ' CDec throws if lblEmployeeID is empty or not numeric, and this happens before
            ' anything is deleted.
            Dim employeeID As Decimal = CDec(lblEmployeeID.Text)

            dtb = New dtEmployeeB
            dtb.DeleteData(employeeID)

            'Next Recordを検索
            Dim existsFlag As Boolean
            ' After the delete, the form tries the record after the deleted ID, then the one
            ' before it. Only if neither is found does it clear the form and prepare a new
            ' employee; for a deleted ID 5, the search goes above 5 first and then below 5.
            existsFlag = MoveNextEmployeeData(employeeID)

            If Not existsFlag Then
                'next Recordが取得できない場合、前レコードを取得
                existsFlag = MovePreviousEmployeeData(employeeID)

                If Not existsFlag Then
                    MoveNewEmployeeData(True)
                End If

            End If


        Catch ex As Exception
            Throw
        Finally
            dtb = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 従業員情報を設定
    ''' </summary>
    ''' <param name="ds">DATASET</param>
    ''' <param name="found">Optional</param>
    ''' <remarks></remarks>
    Private Sub SetInfoForEmployee(ByRef ds As DataSet, Optional ByRef found As Boolean = True)

        ' ds is a reference shared with the caller. found tells the caller whether a record was
        ' shown, and when passed as True it also allows a new empty record to be created.
        Dim dr As DataRow
        Dim dtb As dtEmployeeB = Nothing

        Try
            dtb = New dtEmployeeB

            ' ds must contain a table named dtEmployee. A missing table makes the lookup by name
            ' return Nothing, and this line then throws.
            If 0 < ds.Tables("dtEmployee").Rows.Count Then

                Dim dt As DataTable
                ' Tables are dispatched by name, so their order does not matter and any table
                ' without a Case here is ignored. Only the first dtEmployee row is shown.
                For Each dt In ds.Tables
                    Select Case dt.TableName
                        Case "dtEmployee" '従業員基本情報
                            SetEmployeeInfo(dt.Rows(0))
                        Case "dtEmployeeSchoolHistory" '学歴情報
                            SetEmplyeeSchoolHistoryInfo(dt)
                        Case "dtEmployeeCompanyHistory" '職歴情報
                            SetEmployeeCompanyHistoryInfo(dt)
                        Case "dtEmployeeQualification" '資格情報
                            SetEmployeeQualificationInfo(dt)
                        Case "dtBeginWorkHistory" '就業履歴情報
                            SetWorkHistoryInfo(dt)
                        Case "dtSectionHistory"
                            SetSectionHistoryInfo(dt)
                        Case "dtPostHistory"
                            SetPostHistoryInfo(dt)
                    End Select
                Next

                ' Any loaded record puts the form in Modified mode and reports found = True to the
                ' caller.
                SetEditMode(DataRowState.Modified)

                found = True
            Else

                'データが存在してしない場合、
                'フォーム上に必要最低限のデータを表示する
                If found Then

                    '従業員基本テーブルに必要事項の初期値を設定
                    'dataset は　参照型なので元に反映される
                    dr = ds.Tables("dtEmployee").NewRow
                    ' A caller passing found = False gets nothing in this branch, so the form and
                    ' m_employeeData stay as they were. With True, a minimal new row is built; for
                    ' a current maximum ID of 42, the new row gets EmployeeID 43.
                    With dr
                        .Item("EmployeeID") = dtb.GetMaxID() + 1
                        .Item("ExamineeNO") = 0D
                        .Item("EmploymentConditionID") = 0
                        .Item("DutyPlaceID") = 0
                        ' The RowState column stores the state name as text, here Added, apart
                        ' from the DataRow's own state.
                        .Item("RowState") = DataRowState.Added.ToString
                        ' The label is set before SetDefaultImage runs, so the photo file it
                        ' deletes is the one named after the new ID.
                        lblEmployeeID.Text = .Item("EmployeeID").ToString

                        '写真の初期化
                        SetDefaultImage()

                    End With

                    ' The row is added to the caller's DataSet object, so it is visible through
                    ' the caller's variable and, once stored below, through m_employeeData.
                    ds.Tables("dtEmployee").Rows.Add(dr)

                    SetEditMode(DataRowState.Added)
                End If
            End If

            ' Only a found or newly created record replaces m_employeeData and the mode label, so
            ' a failed previous or next search keeps the current record intact.
            If found Then
                m_employeeData = ds
                lblEditMode.Text = m_editMode.ToString
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' フォームに基本情報を設定
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Private Sub SetEmployeeInfo(ByVal dr As DataRow)

        Try
            ' Each column is read with ToString, so a DBNull value shows as an empty text box
            ' rather than throwing.
            lblEmployeeID.Text = dr.Item("EmployeeID").ToString
            txtEmployeeNo.Text = dr.Item("EmployeeNO").ToString
            txtEmploymentClassName.Text = dr.Item("EmploymentClassName").ToString
            lblEmploymentClassID.Text = dr.Item("EmploymentClassID").ToString
            txtFamilyName.Text = dr.Item("FamilyName").ToString
            txtFirstName.Text = dr.Item("FirstName").ToString
            txtFamilyNameKana.Text = dr.Item("FamilyNameKana").ToString
            txtFirstNameKana.Text = dr.Item("FirstNameKana").ToString
            ' Sex is cast to EnumDefine.SexClass, and its member name is passed to
            ' CheckedContainer to select the matching radio button. A DBNull value in this column
            ' fails the cast.
            CheckedContainer(flpSex, CType(dr.Item("Sex"), EnumDefine.SexClass).ToString)
            txtBirthday.Text = dr.Item("Birthday").ToString
            txtZipCode.Text = dr.Item("ZipCode").ToString
            txtPrefecture.Text = dr.Item("Prefecture").ToString
            txtCity.Text = dr.Item("City").ToString
            txtAddressNO.Text = dr.Item("AddressNO").ToString
            txtAddressOther.Text = dr.Item("AddressOther").ToString
            txtTelephone.Text = dr.Item("Telephone").ToString
            txtPortablephone.Text = dr.Item("Portablephone").ToString
            txtMailAddress.Text = dr.Item("MailAddress").ToString
            txtPortableMailAddress.Text = dr.Item("PortableMailAddress").ToString
            ' A null Photo shows the placeholder through SetDefaultImage, which also deletes the
            ' saved photo file for the ID just written to lblEmployeeID.
            If Not dr.IsNull("Photo") Then
                Dim buff() As Byte = CType(dr.Item("Photo"), Byte())
                SetBinaryImage(buff)
            Else
                SetDefaultImage()
            End If

            'JStyleの設定
            SetJStyleBirthdayAndAge()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 資格情報をフォームに設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetEmployeeQualificationInfo(ByVal dt As DataTable)

        Dim qualificationID As String = String.Empty
        Dim qualificationName As String = String.Empty
        Dim timing As String = String.Empty
        Dim rowState As String = String.Empty

        Try
            ' All three lists are cleared together. lstQualification and lstQualificationID are
            ' then filled in step, so the same index refers to the same qualification in both.
            lstQualification.Items.Clear()
            lstQualificationID.Items.Clear()
            lstQualificationDelete.Items.Clear()

            Dim dr As DataRow
            For Each dr In dt.Rows
                qualificationID = dr.Item("QualificationID").ToString
                rowState = dr.Item("RowState").ToString
                ' Name and timing are reset for every row, so a null value never carries over text
                ' from the previous row.
                qualificationName = String.Empty
                timing = String.Empty

                'NULL項目は空白を表示
                If Not dr.IsNull("QualificationName") Then
                    qualificationName = dr.Item("QualificationName").ToString
                    ' The name is padded to 40 characters so the timings line up in a column in
                    ' the visible list.
                    qualificationName = StringUtility.PadRight(qualificationName, 40, " "c)
                End If
                If Not dr.IsNull("Timing") Then
                    timing = dr.Item("Timing").ToString
                    ' Timing is stored as yyyyMM and shown as yyyy/MM.
                    timing = ConvertUtility.ConvertDate(timing, "yyyyMM", "yyyy/MM")
                End If

                ' Rows whose name and timing are both null are left out of both lists, which keeps
                ' their indexes aligned.
                If Not qualificationName = String.Empty _
                    OrElse Not timing = String.Empty Then
                    ' The visible entry is the padded name, a space, ChrW(8) as a marker, and the
                    ' timing.
                    lstQualification.Items.Add(String.Format("{0} {1}{2}", qualificationName, ChrW(8), timing))
                    ' The hidden entry joins the ID, the timing without its slash, the trimmed
                    ' name and the row state, using ChrW(8) as {0}. For ID 7 it reads 7, the
                    ' yyyyMM digits, the name and a state such as Modified, each separated by that
                    ' character.
                    lstQualificationID.Items.Add(String.Format("{1}{0}{2}{0}{3}{0}{4}", _
                        ChrW(8), qualificationID, timing.Replace("/", String.Empty), qualificationName.Trim, rowState))
                End If

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
