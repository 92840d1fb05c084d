' Moves employee data between DataTables and the input form's controls, in both directions. The
' Set methods clear and refill list boxes and labels from history tables. Each history entry
' becomes a display string whose fields are joined by the StringUtility.SpaceCode character, often
' with a parallel list holding the raw name or an ID record. The Get methods split those same
' strings apart again and rebuild the tables in m_employeeData, so both sides must keep the same
' field positions. SetInfoFotExaminee fills the form from an examinee DataSet and then swaps in an
' empty employee DataSet with one new dtEmployee row, which GetEmployeeInfo later reads for its
' carried-over IDs. lblEmployeeID.Text supplies the EmployeeID written into every rebuilt row.
Option Strict On
Option Explicit On

Imports TellaNex.Common.Utility
Imports TellaNex.Common.Forms
Imports TellaNex.Define
Imports TellaNex.Define.EnumDefine
Imports TellaNex.Business
Imports TellaNex.Personal.Employee.Reports
Imports Smart.Common.ControlLibrary
Imports Smart.Common.ClassLibrary

Partial Public Class EmployeeInput
    Inherits InputLogBaseForm

#Region "Private Method"
    ''' <summary>
    ''' 出身校歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetEmplyeeSchoolHistoryInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim schoolName As String = String.Empty
        Dim timing As String = String.Empty
        Try

            ' Both lists are cleared together and filled in step, so index i of lstSchoolName
            ' holds the unpadded name of display entry i. GetEmployeeSchoolHistoryInfo pairs the
            ' two lists by that index.
            Me.lstSchoolHistory.Items.Clear()
            Me.lstSchoolName.Items.Clear()
            For Each dr In dt.Rows
                schoolName = dr.Item("SchoolName").ToString
                schoolName = StringUtility.PadRight(schoolName, 40, " "c)
                timing = dr.Item("Timing").ToString
                ' Timing arrives as yyyyMM and is shown with a slash, e.g. "200304" becomes
                ' "2003/04"; GetEmployeeSchoolHistoryInfo strips the slash again.
                timing = ConvertUtility.ConvertDate(timing, "yyyyMM", "yyyy/MM")

                ' The layout is padded name, space, separator, timing, space, separator, class,
                ' where the separator is the StringUtility.SpaceCode character. Splitting on it
                ' gives [name, timing, class], and the reader takes index 1 and the last index, so
                ' a name containing the separator would shift them. String.Format renders the
                ' GraduateClass value by its member name, which Enum.Parse later turns back into a
                ' number.
                Me.lstSchoolHistory.Items.Add(String.Format("{0} {1}{2} {1}{3}", _
                                                            schoolName, _
                                                            Chr(StringUtility.SpaceCode), _
                                                            timing, _
                                                            CType(dr.Item("SchoolHistoryClass"), GraduateClass)))
                Me.lstSchoolName.Items.Add(dr.Item("SchoolName").ToString)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 会社歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetEmployeeCompanyHistoryInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim companyName As String = String.Empty
        Dim timing As String = String.Empty
        Try
            Me.lstCompanyHistory.Items.Clear()
            Me.lstCompanyName.Items.Clear()
            For Each dr In dt.Rows
                companyName = dr.Item("CompanyName").ToString
                companyName = StringUtility.PadRight(companyName, 40, " "c)
                timing = dr.Item("Timing").ToString
                timing = ConvertUtility.ConvertDate(timing, "yyyyMM", "yyyy/MM")
                ' Same layout as the school history list, with CampanyHistoryClass member names,
                ' read back by GetEmployeeCompanyHistoryInfo together with the parallel
                ' lstCompanyName entry at the same index.
                Me.lstCompanyHistory.Items.Add(String.Format("{0} {1}{2} {1}{3}", _
                                                            companyName, _
                                                            Chr(StringUtility.SpaceCode), _
                                                            timing, _
                                                            CType(dr.Item("CompanyHistoryClass"), CampanyHistoryClass)))
                Me.lstCompanyName.Items.Add(dr.Item("CompanyName").ToString)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 勤務歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetWorkHistoryInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim historyID As String = String.Empty
        Dim rowID As String = String.Empty
        Dim className As String = String.Empty
        Dim timing As String = String.Empty
        Dim rowstate As String = String.Empty
        Try
            ' The delete list is emptied as well, so loading a new table drops any pending
            ' deletions left from the previous data.
            Me.lstWorkHistory.Items.Clear()
            Me.lstWorkHistoryID.Items.Clear()
            Me.lstWorkHistoryDelete.Items.Clear()

            For Each dr In dt.Rows
                rowstate = dr.Item("RowState").ToString
                historyID = dr.Item("BeginWorkHistoryID").ToString
                rowID = dr.Item("BeginWorkHistoryClass").ToString
                ' The stored class is a numeric string. CType turns it into the enum so the member
                ' name is displayed, while rowID keeps the number for the ID record.
                className = CType(rowID, BeginWorkHistoryClass).ToString
                className = StringUtility.PadRight(className, 12, " "c)
                timing = dr.Item("Timing").ToString
                ' Work dates carry a day, e.g. "20040401" is shown as "2004/04/01".
                timing = ConvertUtility.ConvertDate(timing, "yyyyMMdd", "yyyy/MM/dd")
                ' A row whose class text and date are both empty produces no entry in either list.
                If (className <> String.Empty) OrElse (timing <> String.Empty) Then
                    ' Display entry is padded class name, space, separator, date;
                    ' GetWorkHistoryInfo reads the first segment as the class and the last as the
                    ' date.
                    Me.lstWorkHistory.Items.Add(String.Format("{0} {1}{2}", className, Chr(StringUtility.SpaceCode), timing))
                    ' The ID record joins five fields with the separator: class number, date
                    ' without slashes, trimmed class name, history ID and row state.
                    Me.lstWorkHistoryID.Items.Add(String.Format("{1}{0}{2}{0}{3}{0}{4}{0}{5}", _
                                                                Chr(StringUtility.SpaceCode), _
                                                                rowID, timing.Replace("/", String.Empty), _
                                                                className.Trim, historyID, rowstate))
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 配属先履歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetSectionHistoryInfo(ByVal dt As DataTable)
        Try
            ' Only the first row is used. An empty table blanks all five labels instead of leaving
            ' the previous values showing.
            If 0 < dt.Rows.Count Then
                Me.lblSectionName1.Text = dt.Rows(0).Item("SectionName1").ToString
                Me.lblSectionName2.Text = dt.Rows(0).Item("SectionName2").ToString
                Me.lblSectionName3.Text = dt.Rows(0).Item("SectionName3").ToString
                Me.lblSectionName4.Text = dt.Rows(0).Item("SectionName4").ToString
                Me.lblSectionName5.Text = dt.Rows(0).Item("SectionName5").ToString

            Else
                Me.lblSectionName1.Text = String.Empty
                Me.lblSectionName2.Text = String.Empty
                Me.lblSectionName3.Text = String.Empty
                Me.lblSectionName4.Text = String.Empty
                Me.lblSectionName5.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 役職履歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetPostHistoryInfo(ByVal dt As DataTable)
        Try
            ' As with the section labels, only row 0 counts, and an empty table clears the label.
            If 0 < dt.Rows.Count Then
                Me.lblPostName.Text = dt.Rows(0).Item("PostName").ToString
            Else
                Me.lblPostName.Text = String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 受験者情報を画面に設定
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <remarks></remarks>
    Private Sub SetInfoFotExaminee(ByVal ds As DataSet)
        Dim employeeInfo As dtEmployeeB = Nothing
        Dim examineeNO As Decimal = 0
        Dim dr As DataRow
        Try
            ' Tables are routed by name, so any other table name is ignored and a table that is
            ' absent leaves its controls untouched. dtExaminee and dtExamineeAddress are read
            ' through Rows(0), so each needs at least one row when present.
            For Each dt As DataTable In ds.Tables
                'テーブル名取得
                Select Case dt.TableName
                    Case "dtExaminee"
                        SetExamineeInfo(dt.Rows(0))
                    Case "dtExamineeAddress"
                        SetExamineeAddressInfo(dt.Rows(0))
                    Case "dtExamineeSchoolHistory"
                        SetExamineeSchoolHistoryInfo(dt)
                    Case "dtExamineeCompanyHistory"
                        SetExamineeCompanyHistoryInfo(dt)
                    Case "dtExamineeQualification"
                        SetExamineeQualificationInfo(dt)
                End Select
            Next

            '社員情報
            examineeNO = CType(ds.Tables("dtExaminee").Rows(0).Item("ExamineeNO"), Decimal)
            employeeInfo = New dtEmployeeB()
            ' ds now points to an empty employee dataset. The examinee values survive only in the
            ' form controls, where the Get methods collect them.
            ds = employeeInfo.GetEmptyData()
            dr = ds.Tables("dtEmployee").NewRow
            With dr
                ' The new ID is one above the current maximum, e.g. a maximum of 57 gives 58.
                ' EmploymentConditionID and DutyPlaceID start at 0, and ExamineeNO links the
                ' employee to the examinee.
                .Item("EmployeeID") = employeeInfo.GetMaxID() + 1
                .Item("ExamineeNO") = examineeNO
                .Item("EmploymentConditionID") = 0
                .Item("DutyPlaceID") = 0
                .Item("RowState") = DataRowState.Added.ToString
                'EmployeeIDを画面表示
                Me.lblEmployeeID.Text = .Item("EmployeeID").ToString
            End With
            'dtEmployeeテーブルに1行追加
            ds.Tables("dtEmployee").Rows.Add(dr)

            'The edit mode is new
            SetEditMode(DataRowState.Added)
            ' m_employeeData now holds the single dtEmployee row from which GetEmployeeInfo takes
            ' ExamineeNO, EmploymentConditionID and DutyPlaceID.
            m_employeeData = ds
            lblEditMode.Text = m_editMode.ToString
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 受験者情報を設定
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeInfo(ByVal dr As DataRow)
        Dim imageData As Byte()
        Dim examineeInfo As dtEmployeeB = Nothing
        Try
            examineeInfo = New dtEmployeeB()
            Me.txtFamilyName.Text = dr.Item("FamilyName").ToString
            Me.txtFirstName.Text = dr.Item("FirstName").ToString
            Me.txtFamilyNameKana.Text = dr.Item("FamilyNameKana").ToString
            Me.txtFirstNameKana.Text = dr.Item("FirstNameKana").ToString
            ' The numeric Sex value is turned into its SexClass member name, and that name is what
            ' CheckedContainer receives for the flpSex panel.
            CheckedContainer(Me.flpSex, CType(dr.Item("Sex"), SexClass).ToString)
            Me.txtBirthday.Text = dr.Item("Birthday").ToString
            Me.txtPortablephone.Text = dr.Item("Portablephone").ToString

            Me.txtMailAddress.Text = dr.Item("MailAddress").ToString
            Me.txtPortableMailAddress.Text = dr.Item("PortableMailAddress").ToString
            If Not dr.IsNull("Photo") Then

                ' When Photo is not null it must be a byte array, because DirectCast accepts no
                ' other type.
                imageData = DirectCast(dr.Item("Photo"), Byte())
                SetBinaryImage(imageData)
            Else
                SetDefaultImage()
            End If
            ' Called last, after txtBirthday has been filled from the row.
            SetJStyleBirthdayAndAge()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 受験者の住所を設定
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeAddressInfo(ByVal dr As DataRow)
        Try
            Me.txtZipCode.Text = dr.Item("ZipCode").ToString
            Me.txtPrefecture.Text = dr.Item("Prefecture").ToString
            Me.txtCity.Text = dr.Item("City").ToString
            Me.txtAddressNO.Text = dr.Item("AddressNO").ToString
            Me.txtAddressOther.Text = dr.Item("AddressOther").ToString
            Me.txtTelephone.Text = dr.Item("Telephone").ToString

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 受験者の資格情報を画面に設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeQualificationInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim qualificationID As String = String.Empty
        Dim qualificationName As String = String.Empty
        Dim qualificationTiming As String = String.Empty
        Dim rowState As String = String.Empty
        Try
            Me.lstQualification.Items.Clear()
            Me.lstQualificationID.Items.Clear()
            Me.lstQualificationDelete.Items.Clear()
            For Each dr In dt.Rows
                qualificationID = dr.Item("QualificationID").ToString
                qualificationName = String.Empty
                qualificationTiming = String.Empty
                ' Every entry is marked Added, because these qualifications come from examinee
                ' data and not from existing employee rows.
                rowState = DataRowState.Added.ToString
                ' A null name or timing stays empty instead of being padded or converted. The
                ' entry is listed only if at least one of them has text.
                If Not dr.IsNull("QualificationName") Then
                    qualificationName = dr.Item("QualificationName").ToString
                    qualificationName = StringUtility.PadRight(qualificationName, 40, " "c)
                End If
                If Not dr.IsNull("Timing") Then
                    qualificationTiming = dr.Item("Timing").ToString
                    qualificationTiming = ConvertUtility.ConvertDate(qualificationTiming, "yyyyMM", "yyyy/MM")
                End If
                If (qualificationName <> String.Empty) OrElse (qualificationTiming <> String.Empty) Then
                    Me.lstQualification.Items.Add(String.Format("{0} {1}{2}", _
                                                                qualificationName, _
                                                                Chr(StringUtility.SpaceCode), _
                                                                qualificationTiming))

                    ' The ID record holds qualification ID, timing without slashes ("2003/04"
                    ' becomes "200304"), trimmed name and row state. GetEmployeeQualificationInfo
                    ' reads exactly these four positions, so a name containing the separator would
                    ' shift them.
                    Me.lstQualificationID.Items.Add(String.Format("{1}{0}{2}{0}{3}{0}{4}", _
                                                                Chr(StringUtility.SpaceCode), _
                                                                qualificationID, _
                                                                qualificationTiming.Replace("/", String.Empty), _
                                                                qualificationName.Trim, _
                                                                rowState))
                End If

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 受験者の学校歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeSchoolHistoryInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim schoolName As String = String.Empty
        Dim timing As String = String.Empty

        Try
            ' Builds the same display layout and parallel name list as
            ' SetEmplyeeSchoolHistoryInfo, so GetEmployeeSchoolHistoryInfo parses examinee and
            ' employee entries alike.
            Me.lstSchoolHistory.Items.Clear()
            Me.lstSchoolName.Items.Clear()
            For Each dr In dt.Rows
                schoolName = dr.Item("SchoolName").ToString
                schoolName = StringUtility.PadRight(schoolName, 40, " "c)
                timing = dr.Item("Timing").ToString
                timing = ConvertUtility.ConvertDate(timing, "yyyyMM", "yyyy/MM")

                Me.lstSchoolHistory.Items.Add(String.Format("{0} {1}{2} {1}{3}", schoolName, Chr(StringUtility.SpaceCode), timing, CType(dr.Item("SchoolHistoryClass"), GraduateClass)))
                Me.lstSchoolName.Items.Add(dr.Item("SchoolName").ToString)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' 受験者の会社歴を設定
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub SetExamineeCompanyHistoryInfo(ByVal dt As DataTable)
        Dim dr As DataRow
        Dim companyName As String = String.Empty
        Dim timing As String = String.Empty
        Try
            ' Same layout as SetEmployeeCompanyHistoryInfo, so GetEmployeeCompanyHistoryInfo reads
            ' both alike.
            Me.lstCompanyHistory.Items.Clear()
            Me.lstCompanyName.Items.Clear()
            For Each dr In dt.Rows
                companyName = dr.Item("CompanyName").ToString
                companyName = StringUtility.PadRight(companyName, 40, " "c)
                timing = dr.Item("Timing").ToString
                timing = ConvertUtility.ConvertDate(timing, "yyyyMM", "yyyy/MM")

                Me.lstCompanyHistory.Items.Add(String.Format("{0} {1}{2} {1}{3}", companyName, Chr(StringUtility.SpaceCode), timing, CType(dr.Item("CompanyHistoryClass"), CampanyHistoryClass)))
                Me.lstCompanyName.Items.Add(dr.Item("CompanyName").ToString)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 社員情報取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetEmployeeInfo()
        Dim newRow As DataRow
        Dim imageData As Byte()
        Dim jpgFilePath As String

        Dim examineeNO As Object
        Dim employmentConditionID As Object
        Dim dutyPlaceID As Object
        Dim enumSexClass As Object
        Dim sexValue As Integer = 0

        Try
            ' Image.Save は MONO_IOMAP の効かないネイティブ側で書くので、区切りは実行環境のものを使う
            jpgFilePath = IO.Path.Combine(g_systemDataDirPath, lblEmployeeID.Text & ".jpg")
            If Not IO.Directory.Exists(IO.Path.GetDirectoryName(jpgFilePath)) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(jpgFilePath))
            End If
            ' picPhoto.Image must be set at this point, or the save throws.
            Me.picPhoto.Image.Save(jpgFilePath)
            Using imageStream As New IO.FileStream(jpgFilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                ' ReDim with Length - 1 gives an array of exactly Length bytes.
                ReDim imageData(CType(imageStream.Length, Integer) - 1)
                imageStream.Read(imageData, 0, CType(imageStream.Length, Integer))
                imageStream.Close()
            End Using
            IO.File.Delete(jpgFilePath)

            ' The checked option in flpSex is mapped to a SexClass value, which is stored as its
            ' integer.
            enumSexClass = ConvertEnumObject(Me.flpSex, GetType(SexClass))
            sexValue = CType(enumSexClass, Integer)

            ' These three values are not on the form. They are taken from the existing row 0
            ' before the table is cleared below, and reading them after the clear would lose them.
            examineeNO = m_employeeData.Tables("dtEmployee").Rows(0).Item("ExamineeNO")
            employmentConditionID = m_employeeData.Tables("dtEmployee").Rows(0).Item("EmploymentConditionID")
            dutyPlaceID = m_employeeData.Tables("dtEmployee").Rows(0).Item("DutyPlaceID")
            newRow = m_employeeData.Tables("dtEmployee").NewRow
            With newRow
                .Item("EmployeeID") = Me.lblEmployeeID.Text
                .Item("EmployeeNO") = Me.txtEmployeeNo.Text
                .Item("EmploymentClassID") = Me.lblEmploymentClassID.Text
                .Item("FamilyName") = Me.txtFamilyName.Text
                .Item("FirstName") = Me.txtFirstName.Text
                .Item("FamilyNameKana") = Me.txtFamilyNameKana.Text
                .Item("FirstNameKana") = Me.txtFirstNameKana.Text
                .Item("Sex") = sexValue
                ' The birthday text goes back to storage form, e.g. "2004/04/01" becomes
                ' "20040401".
                .Item("Birthday") = ConvertUtility.ConvertDate(Me.txtBirthday.Text, "yyyy/MM/dd", "yyyyMMdd")
                .Item("ZipCode") = Me.txtZipCode.Text
                .Item("Prefecture") = Me.txtPrefecture.Text
                .Item("City") = Me.txtCity.Text
                .Item("AddressNO") = Me.txtAddressNO.Text
                .Item("AddressOther") = Me.txtAddressOther.Text
                .Item("Telephone") = Me.txtTelephone.Text

                .Item("Portablephone") = Me.txtPortablephone.Text
                .Item("MailAddress") = Me.txtMailAddress.Text
                .Item("PortableMailAddress") = Me.txtPortableMailAddress.Text
                .Item("Photo") = imageData
                .Item("ExamineeNO") = examineeNO
                .Item("EmploymentConditionID") = employmentConditionID
                .Item("DutyPlaceID") = dutyPlaceID
                ' RowState carries the edit mode name, e.g. "Added" after SetInfoFotExaminee.
                .Item("RowState") = m_editMode.ToString
            End With
            ' Clearing and then adding leaves exactly one row in dtEmployee.
            m_employeeData.Tables("dtEmployee").Rows.Clear()
            m_employeeData.Tables("dtEmployee").Rows.Add(newRow)


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 資格情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetEmployeeQualificationInfo()
        Dim newRow As DataRow = Nothing
        Dim idString As String()

        Try
            ' The table is rebuilt from scratch, first from the kept qualification records and
            ' then from the delete list. Both are parsed from the same four-field layout written
            ' by SetExamineeQualificationInfo.
            m_employeeData.Tables("dtEmployeeQualification").Rows.Clear()
            '資格情報
            For i As Integer = 0 To Me.lstQualificationID.Items.Count - 1
                idString = Me.lstQualificationID.Items.Item(i).ToString.Split(Chr(StringUtility.SpaceCode))
                newRow = m_employeeData.Tables("dtEmployeeQualification").NewRow
                With newRow
                    .Item("EmployeeID") = Me.lblEmployeeID.Text
                    .Item("QualificationID") = idString(0)
                    .Item("Timing") = idString(1)
                    .Item("QualificationName") = idString(2)
                    ' The row state is text taken from the record, so each row keeps whatever
                    ' state its record held.
                    .Item("RowState") = idString(3)
                End With
                m_employeeData.Tables("dtEmployeeQualification").Rows.Add(newRow)
            Next

            '削除資格情報
            For i As Integer = 0 To Me.lstQualificationDelete.Items.Count - 1
                ' Delete-list entries must follow the same four-field layout, or the fixed indexes
                ' below fail or misread.
                idString = Me.lstQualificationDelete.Items.Item(i).ToString.Split(Chr(StringUtility.SpaceCode))
                newRow = m_employeeData.Tables("dtEmployeeQualification").NewRow
                With newRow
                    .Item("EmployeeID") = Me.lblEmployeeID.Text
                    .Item("QualificationID") = idString(0)
                    .Item("Timing") = idString(1)
                    .Item("QualificationName") = idString(2)
                    .Item("RowState") = idString(3)
                End With
                m_employeeData.Tables("dtEmployeeQualification").Rows.Add(newRow)
            Next
        Catch ex As Exception
            Throw
        Finally
            newRow = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 学校歴情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetEmployeeSchoolHistoryInfo()
        Dim newRow As DataRow = Nothing
        Dim timing As String()
        Try
            ' Rows are renumbered 1 to n in list order, so SchoolHistoryID reflects list position,
            ' not any earlier ID.
            m_employeeData.Tables("dtEmployeeSchoolHistory").Rows.Clear()
            '学校歴情報
            For i As Integer = 0 To Me.lstSchoolHistory.Items.Count - 1
                timing = Me.lstSchoolHistory.Items(i).ToString.Split(Chr(StringUtility.SpaceCode))
                newRow = m_employeeData.Tables("dtEmployeeSchoolHistory").NewRow
                With newRow
                    .Item("EmployeeID") = lblEmployeeID.Text
                    .Item("SchoolHistoryID") = i + 1
                    ' Segment 1 is the timing plus a trailing space. Trimming and removing the
                    ' slash turns "2003/04 " into "200304".
                    .Item("Timing") = timing(1).Trim.Replace("/", String.Empty)
                    ' The name comes from the parallel list by index, which requires lstSchoolName
                    ' to stay in step with lstSchoolHistory.
                    .Item("SchoolName") = Me.lstSchoolName.Items(i).ToString()
                    ' The last segment is the GraduateClass member name. Enum.Parse maps it back
                    ' to its value, which is stored as integer text.
                    .Item("SchoolHistoryClass") = CInt(System.Enum.Parse(GetType(GraduateClass), timing(timing.GetUpperBound(0)))).ToString
                    ' RowState gets the DataRowState.Added value itself, unlike the qualification
                    ' rows, which copy text from their record.
                    .Item("RowState") = DataRowState.Added
                End With
                m_employeeData.Tables("dtEmployeeSchoolHistory").Rows.Add(newRow)
            Next
        Catch ex As Exception
            Throw
        Finally
            newRow = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 会社歴情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetEmployeeCompanyHistoryInfo()
        Dim newRow As DataRow = Nothing
        Dim timing As String()
        Try
            ' Mirrors GetEmployeeSchoolHistoryInfo, with IDs renumbered from 1 and the name taken
            ' from lstCompanyName at the same index.
            m_employeeData.Tables("dtEmployeeCompanyHistory").Rows.Clear()
            '会社歴情報
            For i As Integer = 0 To Me.lstCompanyHistory.Items.Count - 1
                timing = Me.lstCompanyHistory.Items(i).ToString.Split(Chr(StringUtility.SpaceCode))
                newRow = m_employeeData.Tables("dtEmployeeCompanyHistory").NewRow
                With newRow
                    .Item("EmployeeID") = lblEmployeeID.Text
                    .Item("CompanyHistoryID") = i + 1
                    .Item("Timing") = timing(1).Trim.Replace("/", String.Empty)
                    .Item("CompanyName") = Me.lstCompanyName.Items(i).ToString()
                    .Item("CompanyHistoryClass") = CInt(System.Enum.Parse(GetType(CampanyHistoryClass), timing(timing.GetUpperBound(0)))).ToString
                    .Item("RowState") = DataRowState.Added
                End With
                m_employeeData.Tables("dtEmployeeCompanyHistory").Rows.Add(newRow)
            Next
        Catch ex As Exception
            Throw
        Finally
            newRow = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' 社員の勤務歴を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetWorkHistoryInfo()
        Dim dateString As String()
        Dim newRow As DataRow = Nothing
        Try
            ' Reads the display list lstWorkHistory, not lstWorkHistoryID, so the stored history
            ' IDs and row states are not used. IDs are renumbered from 1 and every row is marked
            ' Added.
            m_employeeData.Tables("dtBeginWorkHistory").Rows.Clear()
            For i As Integer = 0 To Me.lstWorkHistory.Items.Count - 1
                dateString = Me.lstWorkHistory.Items(i).ToString.Split(Chr(StringUtility.SpaceCode))
                newRow = m_employeeData.Tables("dtBeginWorkHistory").NewRow
                With newRow
                    .Item("EmployeeID") = Me.lblEmployeeID.Text
                    .Item("BeginWorkHistoryID") = i + 1
                    ' The last segment is the date, e.g. "2004/04/01" becomes "20040401".
                    .Item("Timing") = dateString(dateString.GetUpperBound(0)).Replace("/", String.Empty)
                    ' The first segment is the padded class name, which Enum.Parse turns back into
                    ' its number for storage as text.
                    .Item("BeginWorkHistoryClass") = CInt(System.Enum.Parse(GetType(BeginWorkHistoryClass), dateString(dateString.GetLowerBound(0)))).ToString
                    .Item("RowState") = DataRowState.Added
                End With
                m_employeeData.Tables("dtBeginWorkHistory").Rows.Add(newRow)
            Next
        Catch ex As Exception
            Throw
        Finally
            newRow = Nothing
        End Try
    End Sub

#End Region

End Class
