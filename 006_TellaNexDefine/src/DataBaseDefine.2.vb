' Defines, for each database table of applicants, briefings, examinees and the tests they take, a
' nested class of constants. Each one ties the table's Japanese logical name and its physical name
' to the logical name, physical name, declared length and primary-key name of every column. Every
' nested class builds a fresh string array of its physical column names on each call, with the
' primary-key columns first and in key order, and all but dtEnforcementTest also build an array of
' the key columns alone. Six classes add table-name aliases and shared ColumnDefine instances
' built from the ColPhy constants. The Key constants repeat the same spellings as separate
' literals. None of these members can be reassigned after the type is initialized, so they may be
' read in any order.
Partial Public Class DataBaseDefine

    '----------------------------------------------------------------------
    ' 求職者テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtApplicant
        '   論理名
        Public Const TableLogicalName As String = "求職者"
        '   物理名
        Public Const TablePhysicalName As String = "dtApplicant"

        '   カラム論理名
        Public Const ColLogApplicantNO As String = "求職者受付番号"
        ''' <summary>
        ''' The ColLog, ColPhy and Len constants form three parallel sets that share a suffix, such
        ''' as ColLogEntryClass, ColPhyEntryClass and LenEntryClass. A column added to the table
        ''' needs one member in each set, and its ColPhy name must also be added to
        ''' GetColumnNameArray, or that array will not list it.
        ''' </summary>
        Public Const ColLogEntryClass As String = "受付区分"
        Public Const ColLogEntryDate As String = "受付日"
        Public Const ColLogEntryOperatorID As String = "受付担当者"
        Public Const ColLogFamilyName As String = "姓"
        Public Const ColLogFirstName As String = "名"
        Public Const ColLogFamilyNameKana As String = "姓フリガナ"
        Public Const ColLogFirstNameKana As String = "名フリガナ"
        Public Const ColLogSex As String = "性別"
        Public Const ColLogBirthday As String = "生年月日"
        Public Const ColLogIntroducer As String = "紹介者"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColLogPrefecture As String = "都道府県"
        Public Const ColLogCity As String = "市町村"
        Public Const ColLogAddressNO As String = "番地"
        Public Const ColLogAddressOther As String = "その他"
        Public Const ColLogTelephone As String = "電話番号"
        Public Const ColLogPortablephone As String = "携帯番号"
        Public Const ColLogMailAddress As String = "自宅メールアドレス"
        Public Const ColLogPortableMailAddress As String = "携帯メールアドレス"
        Public Const ColLogSchoolName As String = "学校名"
        Public Const ColLogGraduateClass As String = "学歴区分"
        Public Const ColLogNewGraduateClass As String = "申込区分"
        Public Const ColLogSelfAdvertisement As String = "自己ＰＲ"
        Public Const ColLogRequestNotes As String = "希望欄"
        Public Const ColLogBriefingID As String = "会社説明会ＩＤ"

        '   カラム物理名
        Public Const ColPhyApplicantNO As String = "ApplicantNO"
        ''' <summary>
        ''' The ColPhy strings are the spellings that GetColumnNameArray returns and that the
        ''' ColumnDefine aliases below are constructed from. Because they are Const, their values
        ''' are copied into any compiled caller, so a caller in another assembly must be rebuilt
        ''' after a rename.
        ''' </summary>
        Public Const ColPhyEntryClass As String = "EntryClass"
        Public Const ColPhyEntryDate As String = "EntryDate"
        Public Const ColPhyEntryOperatorID As String = "EntryOperatorID"
        Public Const ColPhyFamilyName As String = "FamilyName"
        Public Const ColPhyFirstName As String = "FirstName"
        Public Const ColPhyFamilyNameKana As String = "FamilyNameKana"
        Public Const ColPhyFirstNameKana As String = "FirstNameKana"
        Public Const ColPhySex As String = "Sex"
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const ColPhyIntroducer As String = "Introducer"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColPhyPrefecture As String = "Prefecture"
        Public Const ColPhyCity As String = "City"
        Public Const ColPhyAddressNO As String = "AddressNO"
        Public Const ColPhyAddressOther As String = "AddressOther"
        Public Const ColPhyTelephone As String = "Telephone"
        Public Const ColPhyPortablephone As String = "Portablephone"
        Public Const ColPhyMailAddress As String = "MailAddress"
        Public Const ColPhyPortableMailAddress As String = "PortableMailAddress"
        Public Const ColPhySchoolName As String = "SchoolName"
        Public Const ColPhyGraduateClass As String = "GraduateClass"
        Public Const ColPhyNewGraduateClass As String = "NewGraduateClass"
        Public Const ColPhySelfAdvertisement As String = "SelfAdvertisement"
        Public Const ColPhyRequestNotes As String = "RequestNotes"
        Public Const ColPhyBriefingID As String = "BriefingID"

        '   Dimension
        Public Const LenApplicantNO As Integer = 10   '   求職者受付番号
        ''' <summary>
        ''' The Len values give each column's declared size and are independent of the name sets, so
        ''' changing one here does not resize anything else. LenApplicantNO is 10, the same as
        ''' LenApplicantNO in dtApplicantQualification, where the same ApplicantNO column name
        ''' appears.
        ''' </summary>
        Public Const LenEntryClass As Integer = 1   '   受付区分
        Public Const LenEntryDate As Integer = 8   '   受付日
        Public Const LenEntryOperatorID As Integer = 10   '   受付担当者
        Public Const LenFamilyName As Integer = 40   '   姓
        Public Const LenFirstName As Integer = 40   '   名
        Public Const LenFamilyNameKana As Integer = 40   '   姓フリガナ
        Public Const LenFirstNameKana As Integer = 40   '   名フリガナ
        Public Const LenSex As Integer = 1   '   性別
        Public Const LenBirthday As Integer = 8   '   生年月日
        Public Const LenIntroducer As Integer = 40   '   紹介者
        Public Const LenZipCode As Integer = 8   '   郵便番号
        Public Const LenPrefecture As Integer = 8   '   都道府県
        Public Const LenCity As Integer = 60   '   市町村
        Public Const LenAddressNO As Integer = 60   '   番地
        Public Const LenAddressOther As Integer = 60   '   その他
        Public Const LenTelephone As Integer = 15   '   電話番号
        Public Const LenPortablephone As Integer = 15   '   携帯番号
        Public Const LenMailAddress As Integer = 60   '   自宅メールアドレス
        Public Const LenPortableMailAddress As Integer = 60   '   携帯メールアドレス
        Public Const LenSchoolName As Integer = 40   '   学校名
        Public Const LenGraduateClass As Integer = 1   '   学歴区分
        Public Const LenNewGraduateClass As Integer = 1   '   申込区分
        Public Const LenSelfAdvertisement As Integer = 255   '   自己ＰＲ
        Public Const LenRequestNotes As Integer = 255   '   希望欄
        ''' <summary>
        ''' The size of 10 and the name BriefingID match LenBriefingID and ColPhyBriefingID in
        ''' dtBriefing, so changing one of them without the other makes the two definitions
        ''' disagree.
        ''' </summary>
        Public Const LenBriefingID As Integer = 10   '   会社説明会ＩＤ

        '   主キー
        Public Const KeyApplicantNO As String = "ApplicantNO"

        ''' <summary>
        ''' Returns the 26 physical column names in a fixed order, starting with the key. For
        ''' example, element 0 is "ApplicantNO", element 1 is "EntryClass" and element 25 is
        ''' "BriefingID". Callers that match columns by index depend on this order, so a new column
        ''' should be appended rather than inserted.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                ' KeyApplicantNO and ColPhyApplicantNO are separate literals with the same value
                ' "ApplicantNO". This array reads the Key constant while the ApplicantNO alias
                ' below reads the ColPhy one, so the two must be renamed together or they will
                ' name different columns.
                list.Add(KeyApplicantNO)
                list.Add(ColPhyEntryClass)
                list.Add(ColPhyEntryDate)
                list.Add(ColPhyEntryOperatorID)
                list.Add(ColPhyFamilyName)
                list.Add(ColPhyFirstName)
                list.Add(ColPhyFamilyNameKana)
                list.Add(ColPhyFirstNameKana)
                list.Add(ColPhySex)
                list.Add(ColPhyBirthday)
                list.Add(ColPhyIntroducer)
                list.Add(ColPhyZipCode)
                list.Add(ColPhyPrefecture)
                list.Add(ColPhyCity)
                list.Add(ColPhyAddressNO)
                list.Add(ColPhyAddressOther)
                list.Add(ColPhyTelephone)
                list.Add(ColPhyPortablephone)
                list.Add(ColPhyMailAddress)
                list.Add(ColPhyPortableMailAddress)
                list.Add(ColPhySchoolName)
                list.Add(ColPhyGraduateClass)
                list.Add(ColPhyNewGraduateClass)
                list.Add(ColPhySelfAdvertisement)
                list.Add(ColPhyRequestNotes)
                ' Both ColPhyBriefingID and the ColumnDefine alias BriefingID use this same name,
                ' so the alias and this last entry (index 25) stay in step as long as only the
                ' constant is edited.
                list.Add(ColPhyBriefingID)

                ' ArrayList.ToArray with a String type creates a new String array whose length
                ' equals the list count, here 26. Each call therefore returns a separate array,
                ' and a caller that edits its copy does not affect other callers.
                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace, so a caller sees the same exception it would have seen without the Try
                ' block.
                Throw
            Finally
                ' The Finally block runs after the return value has already been computed.
                ' Clearing the local therefore leaves the array that was handed back to the caller
                ' untouched.
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the one-element array {"ApplicantNO"}, which always equals the first element of
        ''' GetColumnNameArray because both methods read KeyApplicantNO.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyApplicantNO)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Each ColumnDefine is constructed once, when the class's shared fields are initialized,
        ''' and every caller gets the same instance. Shared ReadOnly prevents the field from being
        ''' pointed at another instance, but it says nothing about the ColumnDefine object's own
        ''' contents.
        ''' </summary>
        Public Shared ReadOnly ApplicantNO As New ColumnDefine(ColPhyApplicantNO)
        Public Shared ReadOnly BriefingID As New ColumnDefine(ColPhyBriefingID)
        Public Shared ReadOnly City As New ColumnDefine(ColPhyCity)
        Public Shared ReadOnly EntryDate As New ColumnDefine(ColPhyEntryDate)
        Public Shared ReadOnly EntryOperatorID As New ColumnDefine(ColPhyEntryOperatorID)
        Public Shared ReadOnly FamilyName As New ColumnDefine(ColPhyFamilyName)
        Public Shared ReadOnly FamilyNameKana As New ColumnDefine(ColPhyFamilyNameKana)
        Public Shared ReadOnly FirstName As New ColumnDefine(ColPhyFirstName)
        Public Shared ReadOnly FirstNameKana As New ColumnDefine(ColPhyFirstNameKana)
        Public Shared ReadOnly Prefecture As New ColumnDefine(ColPhyPrefecture)
        ''' <summary>
        ''' RowState takes its name from ConstantDefine.ColPhyRowState rather than from a ColPhy
        ''' constant of this class. That column is not among the 26 names returned by
        ''' GetColumnNameArray.
        ''' </summary>
        Public Shared ReadOnly RowState As New ColumnDefine(ConstantDefine.ColPhyRowState)
    End Class

    '----------------------------------------------------------------------
    ' 求職者資格テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtApplicantQualification
        '   論理名
        Public Const TableLogicalName As String = "求職者資格"
        '   物理名
        Public Const TablePhysicalName As String = "dtApplicantQualification"

        '   カラム論理名
        Public Const ColLogApplicantNO As String = "求職者受付番号"
        ''' <summary>
        ''' Unlike dtApplicant, this table has two key columns, ApplicantNO and QualificationID. So
        ''' one applicant number can appear on several rows, one per qualification ID.
        ''' </summary>
        Public Const ColLogQualificationID As String = "資格ＩＤ"
        Public Const ColLogTiming As String = "取得年月"

        '   カラム物理名
        Public Const ColPhyApplicantNO As String = "ApplicantNO"
        ''' <summary>
        ''' The value "ApplicantNO" matches dtApplicant.ColPhyApplicantNO, and LenApplicantNO is 10
        ''' in both classes, so a join written with either class's constant uses the same column
        ''' name.
        ''' </summary>
        Public Const ColPhyQualificationID As String = "QualificationID"
        Public Const ColPhyTiming As String = "Timing"

        '   Dimension
        Public Const LenApplicantNO As Integer = 10   '   求職者受付番号
        ''' <summary>
        ''' The ID is sized 10, and the acquisition-month column is sized 6. These are the same
        ''' sizes that dtExamineeQualification declares for its QualificationID and Timing columns.
        ''' </summary>
        Public Const LenQualificationID As Integer = 10   '   資格ＩＤ
        Public Const LenTiming As Integer = 6   '   取得年月

        '   主キー
        Public Const KeyApplicantNO As String = "ApplicantNO"
        ''' <summary>
        ''' The two Key constants together form the composite primary key. Their order here is the
        ''' order used by both array methods below.
        ''' </summary>
        Public Const KeyQualificationID As String = "QualificationID"

        ''' <summary>
        ''' Returns three names: {"ApplicantNO", "QualificationID", "Timing"}. The two key columns
        ''' come first, in key order, and the single non-key column follows.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyApplicantNO)
                list.Add(KeyQualificationID)
                list.Add(ColPhyTiming)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns {"ApplicantNO", "QualificationID"}, which is the first two elements of
        ''' GetColumnNameArray in the same order.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyApplicantNO)
                list.Add(KeyQualificationID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Only the two key columns get ColumnDefine aliases here, so Timing can be named only
        ''' through ColPhyTiming.
        ''' </summary>
        Public Shared ReadOnly ApplicantNO As New ColumnDefine(ColPhyApplicantNO)
        Public Shared ReadOnly QualificationID As New ColumnDefine(ColPhyQualificationID)
    End Class

    '----------------------------------------------------------------------
    ' 会社説明会テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtBriefing
        '   論理名
        Public Const TableLogicalName As String = "会社説明会"
        '   物理名
        Public Const TablePhysicalName As String = "dtBriefing"

        '   カラム論理名
        Public Const ColLogBriefingID As String = "会社説明会ＩＤ"
        ''' <summary>
        ''' dtBriefing repeats the address column names ZipCode, Prefecture, City, AddressNO and
        ''' AddressOther used by dtApplicant, with the same Japanese logical names. Each class holds
        ''' its own constants, so a rename in one class does not reach the other.
        ''' </summary>
        Public Const ColLogBriefingName As String = "名称"
        Public Const ColLogBriefingDate As String = "開催日"
        Public Const ColLogBriefingTime As String = "開催時刻"
        Public Const ColLogBriefingSite As String = "開催場所"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColLogPrefecture As String = "都道府県"
        Public Const ColLogCity As String = "市町村"
        Public Const ColLogAddressNO As String = "番地"
        Public Const ColLogAddressOther As String = "その他"

        '   カラム物理名
        Public Const ColPhyBriefingID As String = "BriefingID"
        ''' <summary>
        ''' Five of these physical names (ID, name, date, time and site) also get ColumnDefine
        ''' aliases at the end of the class, while the five address columns do not.
        ''' </summary>
        Public Const ColPhyBriefingName As String = "BriefingName"
        Public Const ColPhyBriefingDate As String = "BriefingDate"
        Public Const ColPhyBriefingTime As String = "BriefingTime"
        Public Const ColPhyBriefingSite As String = "BriefingSite"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColPhyPrefecture As String = "Prefecture"
        Public Const ColPhyCity As String = "City"
        Public Const ColPhyAddressNO As String = "AddressNO"
        Public Const ColPhyAddressOther As String = "AddressOther"

        '   Dimension
        Public Const LenBriefingID As Integer = 10   '   会社説明会ＩＤ
        ''' <summary>
        ''' The date column is sized 8 and the time column 4. The address sizes of 8, 8, 60, 60 and
        ''' 60 repeat those of dtApplicant's address columns.
        ''' </summary>
        Public Const LenBriefingName As Integer = 40   '   名称
        Public Const LenBriefingDate As Integer = 8   '   開催日
        Public Const LenBriefingTime As Integer = 4   '   開催時刻
        Public Const LenBriefingSite As Integer = 40   '   開催場所
        Public Const LenZipCode As Integer = 8   '   郵便番号
        Public Const LenPrefecture As Integer = 8   '   都道府県
        Public Const LenCity As Integer = 60   '   市町村
        Public Const LenAddressNO As Integer = 60   '   番地
        Public Const LenAddressOther As Integer = 60   '   その他

        '   主キー
        Public Const KeyBriefingID As String = "BriefingID"

        ''' <summary>
        ''' Returns 10 names, starting with "BriefingID" at index 0 and ending with "AddressOther"
        ''' at index 9.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyBriefingID)
                list.Add(ColPhyBriefingName)
                list.Add(ColPhyBriefingDate)
                list.Add(ColPhyBriefingTime)
                list.Add(ColPhyBriefingSite)
                list.Add(ColPhyZipCode)
                list.Add(ColPhyPrefecture)
                list.Add(ColPhyCity)
                list.Add(ColPhyAddressNO)
                ' The address columns are appended in the same order as their constants are
                ' declared, from ZipCode through AddressOther.
                list.Add(ColPhyAddressOther)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the single-element array {"BriefingID"}. That value is also the ColPhyBriefingID
        ''' name that dtApplicant uses for its last column.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Initializing the local to Nothing has no effect on the result, because the next
            ' statement assigns a new list before anything reads it.
            Dim list As ArrayList = Nothing
            Try
                list = New ArrayList

                list.Add(KeyBriefingID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' The aliases are declared in alphabetical order, not column order, so their declaration
        ''' order says nothing about the order used by GetColumnNameArray.
        ''' </summary>
        Public Shared ReadOnly BriefingDate As New ColumnDefine(ColPhyBriefingDate)
        Public Shared ReadOnly BriefingID As New ColumnDefine(ColPhyBriefingID)
        Public Shared ReadOnly BriefingName As New ColumnDefine(ColPhyBriefingName)
        Public Shared ReadOnly BriefingSite As New ColumnDefine(ColPhyBriefingSite)
        Public Shared ReadOnly BriefingTime As New ColumnDefine(ColPhyBriefingTime)
    End Class

    '----------------------------------------------------------------------
    ' 受験者テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExaminee
        '   論理名
        Public Const TableLogicalName As String = "受験者"
        '   物理名
        Public Const TablePhysicalName As String = "dtExaminee"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' The examinee table has its own ExamineeNO key but repeats many applicant column names,
        ''' such as EntryClass, FamilyName and Birthday. Those constants are separate copies of
        ''' dtApplicant's, with equal values.
        ''' </summary>
        Public Const ColLogEntryClass As String = "受付区分"
        Public Const ColLogEntryDate As String = "受付日"
        Public Const ColLogEntryOperatorID As String = "受付担当者"
        Public Const ColLogFamilyName As String = "姓"
        Public Const ColLogFirstName As String = "名"
        Public Const ColLogFamilyNameKana As String = "姓フリガナ"
        Public Const ColLogFirstNameKana As String = "名フリガナ"
        Public Const ColLogSex As String = "性別"
        Public Const ColLogBirthday As String = "生年月日"
        Public Const ColLogPhoto As String = "写真"
        Public Const ColLogIntroducer As String = "紹介者"
        Public Const ColLogPortablephone As String = "携帯番号"
        Public Const ColLogNoticeClass As String = "通知方法"
        Public Const ColLogMailAddress As String = "自宅メールアドレス"
        Public Const ColLogPortableMailAddress As String = "携帯メールアドレス"
        Public Const ColLogDependentCount As String = "扶養家族人数"
        Public Const ColLogMarriedCheck As String = "配偶者有無"
        Public Const ColLogDependentCheck As String = "配偶者の扶養義務"
        Public Const ColLogAmbition As String = "志望動機"
        Public Const ColLogHobby As String = "趣味特技"
        Public Const ColLogRequestDutyPlace As String = "希望勤務地"
        Public Const ColLogRequestOther As String = "希望その他"
        Public Const ColLogImportantNotice As String = "特記事項"
        Public Const ColLogEmployCheck As String = "採用"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' This table has no address or telephone columns. Those live in dtExamineeAddress, keyed
        ''' by ExamineeNO and AddressClass, so one examinee can have several address rows.
        ''' </summary>
        Public Const ColPhyEntryClass As String = "EntryClass"
        Public Const ColPhyEntryDate As String = "EntryDate"
        Public Const ColPhyEntryOperatorID As String = "EntryOperatorID"
        Public Const ColPhyFamilyName As String = "FamilyName"
        Public Const ColPhyFirstName As String = "FirstName"
        Public Const ColPhyFamilyNameKana As String = "FamilyNameKana"
        Public Const ColPhyFirstNameKana As String = "FirstNameKana"
        Public Const ColPhySex As String = "Sex"
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const ColPhyPhoto As String = "Photo"
        Public Const ColPhyIntroducer As String = "Introducer"
        Public Const ColPhyPortablephone As String = "Portablephone"
        Public Const ColPhyNoticeClass As String = "NoticeClass"
        Public Const ColPhyMailAddress As String = "MailAddress"
        Public Const ColPhyPortableMailAddress As String = "PortableMailAddress"
        Public Const ColPhyDependentCount As String = "DependentCount"
        Public Const ColPhyMarriedCheck As String = "MarriedCheck"
        Public Const ColPhyDependentCheck As String = "DependentCheck"
        Public Const ColPhyAmbition As String = "Ambition"
        Public Const ColPhyHobby As String = "Hobby"
        Public Const ColPhyRequestDutyPlace As String = "RequestDutyPlace"
        Public Const ColPhyRequestOther As String = "RequestOther"
        Public Const ColPhyImportantNotice As String = "ImportantNotice"
        Public Const ColPhyEmployCheck As String = "EmployCheck"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        ''' <summary>
        ''' Most flag-like columns, such as EntryClass, Sex, NoticeClass and the three Check
        ''' columns, are sized 1. DependentCount is sized 2.
        ''' </summary>
        Public Const LenEntryClass As Integer = 1   '   受付区分
        Public Const LenEntryDate As Integer = 8   '   受付日
        Public Const LenEntryOperatorID As Integer = 10   '   受付担当者
        Public Const LenFamilyName As Integer = 40   '   姓
        Public Const LenFirstName As Integer = 40   '   名
        Public Const LenFamilyNameKana As Integer = 40   '   姓フリガナ
        Public Const LenFirstNameKana As Integer = 40   '   名フリガナ
        Public Const LenSex As Integer = 1   '   性別
        Public Const LenBirthday As Integer = 8   '   生年月日
        Public Const LenPhoto As Integer = 255   '   写真
        ''' <summary>
        ''' Photo, Ambition, Hobby, RequestDutyPlace, RequestOther and ImportantNotice each have the
        ''' largest size in the class, 255.
        ''' </summary>
        Public Const LenIntroducer As Integer = 40   '   紹介者
        Public Const LenPortablephone As Integer = 15   '   携帯番号
        Public Const LenNoticeClass As Integer = 1   '   通知方法
        Public Const LenMailAddress As Integer = 60   '   自宅メールアドレス
        Public Const LenPortableMailAddress As Integer = 60   '   携帯メールアドレス
        Public Const LenDependentCount As Integer = 2   '   扶養家族人数
        Public Const LenMarriedCheck As Integer = 1   '   配偶者有無
        Public Const LenDependentCheck As Integer = 1   '   配偶者の扶養義務
        Public Const LenAmbition As Integer = 255   '   志望動機
        Public Const LenHobby As Integer = 255   '   趣味特技
        Public Const LenRequestDutyPlace As Integer = 255   '   希望勤務地
        Public Const LenRequestOther As Integer = 255   '   希望その他
        Public Const LenImportantNotice As Integer = 255   '   特記事項
        Public Const LenEmployCheck As Integer = 1   '   採用

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"

        ''' <summary>
        ''' Returns 25 names, starting with "ExamineeNO" and ending with "EmployCheck" at index 24,
        ''' in the same order as the ColPhy constants are declared.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(ColPhyEntryClass)
                list.Add(ColPhyEntryDate)
                list.Add(ColPhyEntryOperatorID)
                list.Add(ColPhyFamilyName)
                list.Add(ColPhyFirstName)
                list.Add(ColPhyFamilyNameKana)
                list.Add(ColPhyFirstNameKana)
                list.Add(ColPhySex)
                list.Add(ColPhyBirthday)
                ' Photo is listed between Birthday and Introducer, so callers that read columns by
                ' position must allow for it. In dtApplicant, Introducer follows Birthday
                ' directly.
                list.Add(ColPhyPhoto)
                list.Add(ColPhyIntroducer)
                list.Add(ColPhyPortablephone)
                list.Add(ColPhyNoticeClass)
                list.Add(ColPhyMailAddress)
                list.Add(ColPhyPortableMailAddress)
                list.Add(ColPhyDependentCount)
                list.Add(ColPhyMarriedCheck)
                list.Add(ColPhyDependentCheck)
                list.Add(ColPhyAmbition)
                list.Add(ColPhyHobby)
                list.Add(ColPhyRequestDutyPlace)
                list.Add(ColPhyRequestOther)
                list.Add(ColPhyImportantNotice)
                ' EmployCheck is the last column. Any column added later should be appended after
                ' it so that existing positions do not shift.
                list.Add(ColPhyEmployCheck)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns {"ExamineeNO"}, the same value as the ExamineeNO alias's column name.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' This class names its table alias Name rather than TableName, as dtApplicant,
        ''' dtApplicantQualification and dtBriefing do. Code moving between these classes must use
        ''' the member that each class actually declares.
        ''' </summary>
        Public Shared ReadOnly Birthday As New ColumnDefine(ColPhyBirthday)
        Public Shared ReadOnly EmployCheck As New ColumnDefine(ColPhyEmployCheck)
        Public Shared ReadOnly EntryDate As New ColumnDefine(ColPhyEntryDate)
        Public Shared ReadOnly EntryOperatorID As New ColumnDefine(ColPhyEntryOperatorID)
        Public Shared ReadOnly ExamineeNO As New ColumnDefine(ColPhyExamineeNO)
        Public Shared ReadOnly FamilyName As New ColumnDefine(ColPhyFamilyName)
        Public Shared ReadOnly FamilyNameKana As New ColumnDefine(ColPhyFamilyNameKana)
        Public Shared ReadOnly FirstName As New ColumnDefine(ColPhyFirstName)
        Public Shared ReadOnly FirstNameKana As New ColumnDefine(ColPhyFirstNameKana)
        ''' <summary>
        ''' Ten columns have aliases here, in alphabetical order. Columns without one, such as Photo
        ''' or Ambition, are reachable only through their ColPhy constants.
        ''' </summary>
        Public Shared ReadOnly Sex As New ColumnDefine(ColPhySex)
    End Class

    '----------------------------------------------------------------------
    ' 受験者住所テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExamineeAddress
        '   論理名
        Public Const TableLogicalName As String = "受験者住所"
        '   物理名
        Public Const TablePhysicalName As String = "dtExamineeAddress"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' AddressClass is part of the primary key, so each distinct AddressClass value gives one
        ''' examinee a separate address row.
        ''' </summary>
        Public Const ColLogAddressClass As String = "住所種別"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColLogPrefecture As String = "都道府県"
        Public Const ColLogCity As String = "市町村"
        Public Const ColLogAddressNO As String = "番地"
        Public Const ColLogAddressOther As String = "その他"
        Public Const ColLogTelephone As String = "電話番号"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The address and telephone column names match dtApplicant's spellings. That lets the same
        ''' column names be used when moving data between the two tables.
        ''' </summary>
        Public Const ColPhyAddressClass As String = "AddressClass"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColPhyPrefecture As String = "Prefecture"
        Public Const ColPhyCity As String = "City"
        Public Const ColPhyAddressNO As String = "AddressNO"
        Public Const ColPhyAddressOther As String = "AddressOther"
        Public Const ColPhyTelephone As String = "Telephone"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        ''' <summary>
        ''' AddressClass is sized 1, and ExamineeNO is sized 10 as in dtExaminee. The other sizes
        ''' repeat dtApplicant's address and telephone sizes.
        ''' </summary>
        Public Const LenAddressClass As Integer = 1   '   住所種別
        Public Const LenZipCode As Integer = 8   '   郵便番号
        Public Const LenPrefecture As Integer = 8   '   都道府県
        Public Const LenCity As Integer = 60   '   市町村
        Public Const LenAddressNO As Integer = 60   '   番地
        Public Const LenAddressOther As Integer = 60   '   その他
        Public Const LenTelephone As Integer = 15   '   電話番号

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The composite key is (ExamineeNO, AddressClass), in that order, for both array methods.
        ''' </summary>
        Public Const KeyAddressClass As String = "AddressClass"

        ''' <summary>
        ''' Returns 8 names: the two keys at indexes 0 and 1, then ZipCode through Telephone at
        ''' indexes 2 to 7.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyAddressClass)
                list.Add(ColPhyZipCode)
                list.Add(ColPhyPrefecture)
                list.Add(ColPhyCity)
                list.Add(ColPhyAddressNO)
                list.Add(ColPhyAddressOther)
                list.Add(ColPhyTelephone)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns {"ExamineeNO", "AddressClass"}, matching the first two entries of
        ''' GetColumnNameArray.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyAddressClass)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Only four columns get aliases here, and ZipCode, AddressNO, AddressOther and Telephone
        ''' are left to their ColPhy constants.
        ''' </summary>
        Public Shared ReadOnly AddressClass As New ColumnDefine(ColPhyAddressClass)
        Public Shared ReadOnly City As New ColumnDefine(ColPhyCity)
        Public Shared ReadOnly ExamineeNO As New ColumnDefine(ColPhyExamineeNO)
        Public Shared ReadOnly Prefecture As New ColumnDefine(ColPhyPrefecture)
    End Class

    '----------------------------------------------------------------------
    ' 受験者学歴テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExamineeSchoolHistory
        '   論理名
        Public Const TableLogicalName As String = "受験者学歴"
        '   物理名
        Public Const TablePhysicalName As String = "dtExamineeSchoolHistory"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' Rows are keyed by examinee number plus SchoolHistoryID, so one examinee can have several
        ''' school-history entries, each with its own Timing and class.
        ''' </summary>
        Public Const ColLogSchoolHistoryID As String = "学歴ＩＤ"
        Public Const ColLogSchoolName As String = "学校名"
        Public Const ColLogTiming As String = "年月"
        Public Const ColLogSchoolHistoryClass As String = "学歴区分"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' SchoolName repeats the physical name that dtApplicant uses for its school column.
        ''' </summary>
        Public Const ColPhySchoolHistoryID As String = "SchoolHistoryID"
        Public Const ColPhySchoolName As String = "SchoolName"
        Public Const ColPhyTiming As String = "Timing"
        Public Const ColPhySchoolHistoryClass As String = "SchoolHistoryClass"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        ''' <summary>
        ''' Timing is sized 6 here, the same as Timing in the qualification and company-history
        ''' classes.
        ''' </summary>
        Public Const LenSchoolHistoryID As Integer = 10   '   学歴ＩＤ
        Public Const LenSchoolName As Integer = 40   '   学校名
        Public Const LenTiming As Integer = 6   '   年月
        Public Const LenSchoolHistoryClass As Integer = 1   '   学歴区分

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The two Key constants define the composite primary key, in the order used by both array
        ''' methods.
        ''' </summary>
        Public Const KeySchoolHistoryID As String = "SchoolHistoryID"

        ''' <summary>
        ''' Returns {"ExamineeNO", "SchoolHistoryID", "SchoolName", "Timing", "SchoolHistoryClass"}.
        ''' This class declares no ColumnDefine aliases, so these strings or the ColPhy constants
        ''' are the only way to name its columns.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeySchoolHistoryID)
                list.Add(ColPhySchoolName)
                list.Add(ColPhyTiming)
                list.Add(ColPhySchoolHistoryClass)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the two key names, which are the first two elements of GetColumnNameArray.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeySchoolHistoryID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

    End Class

    '----------------------------------------------------------------------
    ' 受験者実施試験テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExamineeTest
        '   論理名
        Public Const TableLogicalName As String = "受験者実施試験"
        '   物理名
        Public Const TablePhysicalName As String = "dtExamineeTest"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' The table is keyed by three columns, ExamineeNO, EmployTestID and TestID, so one
        ''' examinee has one row per test within each employment test.
        ''' </summary>
        Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
        Public Const ColLogTestID As String = "試験ＩＤ"
        Public Const ColLogEvaluation As String = "評価"
        Public Const ColLogScore As String = "点数"
        Public Const ColLogAttendCheck As String = "出欠席"
        Public Const ColLogLateCheck As String = "遅刻"
        Public Const ColLogOutCheck As String = "早退"
        Public Const ColLogPassCheck As String = "合否"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' EmployTestID and TestID repeat the key column names of dtEnforcementTest, with the same
        ''' size of 10 in both classes.
        ''' </summary>
        Public Const ColPhyEmployTestID As String = "EmployTestID"
        Public Const ColPhyTestID As String = "TestID"
        Public Const ColPhyEvaluation As String = "Evaluation"
        Public Const ColPhyScore As String = "Score"
        Public Const ColPhyAttendCheck As String = "AttendCheck"
        Public Const ColPhyLateCheck As String = "LateCheck"
        Public Const ColPhyOutCheck As String = "OutCheck"
        Public Const ColPhyPassCheck As String = "PassCheck"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        Public Const LenEmployTestID As Integer = 10   '   採用試験ＩＤ
        Public Const LenTestID As Integer = 10   '   試験ＩＤ
        ''' <summary>
        ''' Score and Evaluation are both sized 4.
        ''' </summary>
        Public Const LenScore As Integer = 4   '   点数
        Public Const LenEvaluation As Integer = 4  '   評価
        Public Const LenAttendCheck As Integer = 1   '   出欠席
        Public Const LenLateCheck As Integer = 1   '   遅刻
        Public Const LenOutCheck As Integer = 1   '   早退
        Public Const LenPassCheck As Integer = 1   '   合否

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The key order ExamineeNO, EmployTestID, TestID is the order used at the start of both
        ''' arrays.
        ''' </summary>
        Public Const KeyEmployTestID As String = "EmployTestID"
        Public Const KeyTestID As String = "TestID"

        ''' <summary>
        ''' Returns 9 names. The three keys come first, then Score at index 3 and Evaluation at
        ''' index 4. That is the reverse of the order in which their ColPhy constants are declared,
        ''' so positional callers must follow this array rather than the declaration order.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyEmployTestID)
                list.Add(KeyTestID)
                list.Add(ColPhyScore)
                list.Add(ColPhyEvaluation)
                list.Add(ColPhyAttendCheck)
                list.Add(ColPhyLateCheck)
                list.Add(ColPhyOutCheck)
                list.Add(ColPhyPassCheck)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the three key names in key order. For example, element 2 is "TestID".
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyEmployTestID)
                list.Add(KeyTestID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TABLE_NAME both equal TablePhysicalName. Either one yields "dtExamineeTest", so
        ''' both can be used interchangeably.
        ''' </summary>
        Public Const TABLE_NAME As String = TablePhysicalName
        ''' <summary>
        ''' This class has aliases for all nine of its columns, listed alphabetically.
        ''' </summary>
        Public Shared ReadOnly AttendCheck As New ColumnDefine(ColPhyAttendCheck)
        Public Shared ReadOnly EmployTestID As New ColumnDefine(ColPhyEmployTestID)
        Public Shared ReadOnly Evaluation As New ColumnDefine(ColPhyEvaluation)
        Public Shared ReadOnly ExamineeNO As New ColumnDefine(ColPhyExamineeNO)
        Public Shared ReadOnly LateCheck As New ColumnDefine(ColPhyLateCheck)
        Public Shared ReadOnly OutCheck As New ColumnDefine(ColPhyOutCheck)
        Public Shared ReadOnly PassCheck As New ColumnDefine(ColPhyPassCheck)
        Public Shared ReadOnly Score As New ColumnDefine(ColPhyScore)
        Public Shared ReadOnly TestID As New ColumnDefine(ColPhyTestID)
    End Class

    '----------------------------------------------------------------------
    ' 受験者職歴テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExamineeCompanyHistory
        '   論理名
        Public Const TableLogicalName As String = "受験者職歴"
        '   物理名
        Public Const TablePhysicalName As String = "dtExamineeCompanyHistory"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' Keyed by ExamineeNO plus CompanyHistoryID, this table parallels dtExamineeSchoolHistory,
        ''' with CompanyName and CompanyHistoryClass in place of the school columns.
        ''' </summary>
        Public Const ColLogCompanyHistoryID As String = "職歴ＩＤ"
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColLogTiming As String = "年月"
        Public Const ColLogCompanyHistoryClass As String = "職歴区分"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' Timing keeps the same physical name as in the school-history and qualification tables,
        ''' so a query over several of these tables sees the same column name in each.
        ''' </summary>
        Public Const ColPhyCompanyHistoryID As String = "CompanyHistoryID"
        Public Const ColPhyCompanyName As String = "CompanyName"
        Public Const ColPhyTiming As String = "Timing"
        Public Const ColPhyCompanyHistoryClass As String = "CompanyHistoryClass"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        ''' <summary>
        ''' CompanyName is sized 40, the same as SchoolName in dtExamineeSchoolHistory.
        ''' </summary>
        Public Const LenCompanyHistoryID As Integer = 10   '   職歴ＩＤ
        Public Const LenCompanyName As Integer = 40   '   会社名
        Public Const LenTiming As Integer = 6   '   年月
        Public Const LenCompanyHistoryClass As Integer = 1   '   職歴区分

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The composite key is (ExamineeNO, CompanyHistoryID), in the order used by both array
        ''' methods.
        ''' </summary>
        Public Const KeyCompanyHistoryID As String = "CompanyHistoryID"

        ''' <summary>
        ''' Returns five names, with the two keys first. This class declares no ColumnDefine
        ''' aliases.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyCompanyHistoryID)
                list.Add(ColPhyCompanyName)
                list.Add(ColPhyTiming)
                list.Add(ColPhyCompanyHistoryClass)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns {"ExamineeNO", "CompanyHistoryID"}.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyCompanyHistoryID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

    End Class

    '----------------------------------------------------------------------
    ' 受験者資格テーブルの定義
    '----------------------------------------------------------------------
    Public Class dtExamineeQualification
        '   論理名
        Public Const TableLogicalName As String = "受験者資格"
        '   物理名
        Public Const TablePhysicalName As String = "dtExamineeQualification"

        '   カラム論理名
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' This class mirrors dtApplicantQualification but is keyed on ExamineeNO instead of
        ''' ApplicantNO. The column names, order and sizes are otherwise identical.
        ''' </summary>
        Public Const ColLogQualificationID As String = "資格ＩＤ"
        Public Const ColLogTiming As String = "取得年月"

        '   カラム物理名
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' QualificationID and Timing use the same spellings as in dtApplicantQualification, so a
        ''' copy between the two tables only has to change the first key column.
        ''' </summary>
        Public Const ColPhyQualificationID As String = "QualificationID"
        Public Const ColPhyTiming As String = "Timing"

        '   Dimension
        Public Const LenExamineeNO As Integer = 10   '   受験者受付番号
        ''' <summary>
        ''' The sizes 10, 10 and 6 match dtApplicantQualification's sizes one for one.
        ''' </summary>
        Public Const LenQualificationID As Integer = 10   '   資格ＩＤ
        Public Const LenTiming As Integer = 6   '   取得年月

        '   主キー
        Public Const KeyExamineeNO As String = "ExamineeNO"
        ''' <summary>
        ''' The composite key is (ExamineeNO, QualificationID), in that order.
        ''' </summary>
        Public Const KeyQualificationID As String = "QualificationID"

        ''' <summary>
        ''' Returns {"ExamineeNO", "QualificationID", "Timing"}.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyQualificationID)
                list.Add(ColPhyTiming)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the two key names, which are the first two elements of GetColumnNameArray.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                list.Add(KeyExamineeNO)
                list.Add(KeyQualificationID)

                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

    End Class

    Partial Public Class dtEnforcementTest

        '   論理名
        Public Const TableLogicalName As String = "実施試験"
        '   物理名
        Public Const TablePhysicalName As String = "dtEnforcementTest"

        '   カラム論理名
        Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
        ''' <summary>
        ''' This part of the class declares only two columns, and both are key columns.
        ''' </summary>
        Public Const ColLogTestID As String = "試験ＩＤ"

        '   カラム物理名
        Public Const ColPhyEmployTestID As String = "EmployTestID"
        ''' <summary>
        ''' These physical names equal the ones dtExamineeTest declares for its second and third key
        ''' columns.
        ''' </summary>
        Public Const ColPhyTestID As String = "TestID"

        '   Dimension
        Public Const LenEmployTestID As Integer = 10   '   採用試験ＩＤ
        ''' <summary>
        ''' Both IDs are sized 10, the same as the matching columns in dtExamineeTest.
        ''' </summary>
        Public Const LenTestID As Integer = 10   '   試験ＩＤ

        '   主キー
        Public Const KeyEmployTestID As String = "EmployTestID"
        ''' <summary>
        ''' The key order is EmployTestID, then TestID.
        ''' </summary>
        Public Const KeyTestID As String = "TestID"

        ''' <summary>
        ''' Returns {"EmployTestID", "TestID"}. Because every column declared here is a key column,
        ''' this full column list is also the complete key list.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim list As ArrayList
            Try
                list = New ArrayList

                ' The array reads the Key constants. Their values equal the ColPhy constants, so
                ' the two must be renamed together.
                list.Add(KeyEmployTestID)
                list.Add(KeyTestID)

                ' As in the other classes, this creates a new two-element String array on every
                ' call.
                Return list.ToArray(GetType(System.String))
            Catch ex As Exception
                Throw
            Finally
                list = Nothing
            End Try
        End Function

    End Class
End Class
