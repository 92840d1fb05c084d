Partial Public Class DataBaseDefine

	''' <summary>
	''' 配属履歴
	''' </summary>
	Public Class dtSectionHistory
		''' <summary>
		''' All four columns make up the key, so two rows differ only when an ID or one of the
		''' two dates differs. StartDate and EndDate have a logical size of 8.
		''' </summary>
		Public Const TableLogicalName As String = "配属履歴"
		''' <summary>
		''' The physical table name is a separate string from the class name, so renaming this
		''' class does not rename the table, and the reverse also holds.
		''' </summary>
		Public Const TablePhysicalName As String = "dtSectionHistory"

		''' <summary>社員ＩＤ</summary>
		Public Const ColLogEmployeeID As String = "社員ＩＤ"
		''' <summary>EmployeeID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		''' <summary>部署ＩＤ</summary>
		Public Const ColLogSectionID As String = "部署ＩＤ"
		''' <summary>SectionID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhySectionID As String = "SectionID"
		''' <summary>適用開始日</summary>
		Public Const ColLogStartDate As String = "適用開始日"
		''' <summary>StartDate 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyStartDate As String = "StartDate"
		''' <summary>適用終了日</summary>
		Public Const ColLogEndDate As String = "適用終了日"
		''' <summary>EndDate 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyEndDate As String = "EndDate"

		''' <summary>EmployeeID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenEmployeeID As Integer = 10
		''' <summary>SectionID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenSectionID As Integer = 10
		''' <summary>StartDate 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenStartDate As Integer = 8
		''' <summary>EndDate 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenEndDate As Integer = 8

		''' <summary>
		''' Each Key constant holds the same string as the matching ColPhy constant. The arrays
		''' read the Key constant for key columns, so renaming a physical key column means
		''' changing both constants.
		''' </summary>
		Public Const KeyEmployeeID As String = "EmployeeID"
		Public Const KeySectionID As String = "SectionID"
		Public Const KeyStartDate As String = "StartDate"
		''' <summary>
		''' EndDate is part of the key, so a row whose end date changes gets a different key. A
		''' key-based update must match on the old EndDate value, not the new one.
		''' </summary>
		Public Const KeyEndDate As String = "EndDate"

		''' <summary>
		''' Every column of this table is a key column, so this returns the same four names, in
		''' the same order, as GetKeyColumnNameArray. This table has no Type constants and no
		''' GetTypeNameArray.
		''' </summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyEmployeeID)
				columnList.Add(KeySectionID)
				columnList.Add(KeyStartDate)
				columnList.Add(KeyEndDate)
				' ToArray(GetType(String)) builds a new String() on every call, so a caller
				' that changes the returned array does not change what later calls return. An
				' element that is not a String would make ToArray throw InvalidCastException.
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				' Throw with no operand rethrows the caught exception with its original stack
				' trace, so callers see the same exception that Add or ToArray raised.
				Throw
			Finally
				' This runs after the return value has been built, so setting the local to
				' Nothing does not affect the array already handed back.
				columnList = Nothing
			End Try
		End Function

		''' <summary>
		''' This returns the same four names as GetColumnNameArray, because every column here is
		''' a key column. Keep the two lists identical if a column is added to the key.
		''' </summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyEmployeeID)
				columnList.Add(KeySectionID)
				columnList.Add(KeyStartDate)
				columnList.Add(KeyEndDate)
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

		'===================================================================
		' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
		Public Const Name As String = TablePhysicalName
		Public Const TableName As String = TablePhysicalName
		Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
		Public Shared ReadOnly EndDate As New ColumnDefine(ColPhyEndDate)
		Public Shared ReadOnly SectionID As New ColumnDefine(ColPhySectionID)
		Public Shared ReadOnly StartDate As New ColumnDefine(ColPhyStartDate)
	End Class

	''' <summary>
	''' 要望書
	''' </summary>
	Public Class rtRequestSheet
		''' <summary>
		''' Request is 6000 for both logical and physical size, unlike the other string columns
		''' whose physical size is double (OperatorName is 40 against 80). InputDate is kept as
		''' a 22-character string rather than a date type.
		''' </summary>
		Public Const TableLogicalName As String = "要望書"
		Public Const TablePhysicalName As String = "rtRequestSheet"

		''' <summary>操作者ＩＤ</summary>
		Public Const ColLogOperatorID As String = "操作者ＩＤ"
		''' <summary>OperatorID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyOperatorID As String = "OperatorID"
		''' <summary>入力日</summary>
		Public Const ColLogInputDate As String = "入力日"
		''' <summary>InputDate 論理サイズ[22] 物理サイズ[44] 精度[0] </summary>
		Public Const ColPhyInputDate As String = "InputDate"
		''' <summary>入力者</summary>
		Public Const ColLogOperatorName As String = "入力者"
		''' <summary>OperatorName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyOperatorName As String = "OperatorName"
		''' <summary>発信元電話番号</summary>
		Public Const ColLogTelephone As String = "発信元電話番号"
		''' <summary>Telephone 論理サイズ[15] 物理サイズ[30] 精度[0] </summary>
		Public Const ColPhyTelephone As String = "Telephone"
		''' <summary>発信元ＦＡＸ番号</summary>
		Public Const ColLogFax As String = "発信元ＦＡＸ番号"
		''' <summary>Fax 論理サイズ[15] 物理サイズ[30] 精度[0] </summary>
		Public Const ColPhyFax As String = "Fax"
		''' <summary>対象画面</summary>
		Public Const ColLogFormName As String = "対象画面"
		''' <summary>FormName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyFormName As String = "FormName"
		''' <summary>対象項目</summary>
		Public Const ColLogItemName As String = "対象項目"
		''' <summary>ItemName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyItemName As String = "ItemName"
		''' <summary>要望内容</summary>
		Public Const ColLogRequest As String = "要望内容"
		''' <summary>Request 論理サイズ[6000] 物理サイズ[6000] 精度[0] </summary>
		Public Const ColPhyRequest As String = "Request"

		''' <summary>OperatorID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenOperatorID As Integer = 10
		''' <summary>InputDate 論理サイズ (22) 物理サイズ (44)</summary>
		Public Const LenInputDate As Integer = 22
		''' <summary>OperatorName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenOperatorName As Integer = 40
		''' <summary>Telephone 論理サイズ (15) 物理サイズ (30)</summary>
		Public Const LenTelephone As Integer = 15
		''' <summary>Fax 論理サイズ (15) 物理サイズ (30)</summary>
		Public Const LenFax As Integer = 15
		''' <summary>FormName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenFormName As Integer = 40
		''' <summary>ItemName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenItemName As Integer = 40
		''' <summary>Request 論理サイズ (6000) 物理サイズ (6000)</summary>
		Public Const LenRequest As Integer = 6000

		''' <summary>OperatorID の型名称</summary>
		Public Const TypeOperatorID As String = "System.Decimal"
		''' <summary>InputDate の型名称</summary>
		Public Const TypeInputDate As String = "System.String"
		''' <summary>OperatorName の型名称</summary>
		Public Const TypeOperatorName As String = "System.String"
		''' <summary>Telephone の型名称</summary>
		Public Const TypeTelephone As String = "System.String"
		''' <summary>Fax の型名称</summary>
		Public Const TypeFax As String = "System.String"
		''' <summary>FormName の型名称</summary>
		Public Const TypeFormName As String = "System.String"
		''' <summary>ItemName の型名称</summary>
		Public Const TypeItemName As String = "System.String"
		''' <summary>Request の型名称</summary>
		Public Const TypeRequest As String = "System.String"

		''' <summary>
		''' OperatorID is the only key column, so key-based matching treats every row with the
		''' same operator ID as the same row.
		''' </summary>
		Public Const KeyOperatorID As String = "OperatorID"

		Public Shared Function GetColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(ColPhyInputDate)
				columnList.Add(ColPhyOperatorName)
				columnList.Add(ColPhyTelephone)
				columnList.Add(ColPhyFax)
				columnList.Add(ColPhyFormName)
				columnList.Add(ColPhyItemName)
				columnList.Add(ColPhyRequest)
				' Index 0 is the key column OperatorID. The remaining seven follow the order
				' that GetTypeNameArray mirrors.
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

		''' <summary>
		''' Entry i is the type name for column i of GetColumnNameArray. Both arrays have 8
		''' entries, so a column added or moved there must be added or moved here at the same
		''' index.
		''' </summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim typeList As System.Collections.ArrayList
			Try
				typeList = New System.Collections.ArrayList()
				typeList.Add(TypeOperatorID)
				' Only the first entry reads a Type constant. The other seven are literals, so
				' editing TypeInputDate through TypeRequest does not change this array; change
				' both places together.
				typeList.Add("System.String")
				typeList.Add("System.String")
				typeList.Add("System.String")
				typeList.Add("System.String")
				typeList.Add("System.String")
				typeList.Add("System.String")
				typeList.Add("System.String")
				Return DirectCast(typeList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				typeList = Nothing
			End Try
		End Function

		''' <summary>
		''' This returns a one-element array containing only OperatorID. InputDate and the other
		''' seven columns are not part of the key.
		''' </summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

	End Class


	''' <summary>
	''' 採用試験日程通知書
	''' </summary>
	Public Class rtEmployTestSchedule
		''' <summary>
		''' The Len constants hold the logical size from the summaries, not the physical size.
		''' For most string columns the physical size is double the logical one (Name is 80
		''' against 160), while Transportation is 255 for both.
		''' </summary>
		Public Const TableLogicalName As String = "採用試験日程通知書"
		Public Const TablePhysicalName As String = "rtEmployTestSchedule"

		''' <summary>操作者ＩＤ</summary>
		Public Const ColLogOperatorID As String = "操作者ＩＤ"
		''' <summary>OperatorID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyOperatorID As String = "OperatorID"
		''' <summary>受付番号</summary>
		Public Const ColLogExamineeNO As String = "受付番号"
		''' <summary>ExamineeNO 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyExamineeNO As String = "ExamineeNO"
		''' <summary>採用試験ＩＤ</summary>
		Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
		''' <summary>EmployTestID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyEmployTestID As String = "EmployTestID"
		''' <summary>氏名</summary>
		Public Const ColLogName As String = "氏名"
		''' <summary>Name 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyName As String = "Name"
		''' <summary>郵便番号</summary>
		Public Const ColLogZipCode As String = "郵便番号"
		''' <summary>ZipCode 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyZipCode As String = "ZipCode"
		''' <summary>住所１</summary>
		Public Const ColLogAddress1 As String = "住所１"
		''' <summary>Address1 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyAddress1 As String = "Address1"
		''' <summary>住所２</summary>
		Public Const ColLogAddress2 As String = "住所２"
		''' <summary>Address2 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyAddress2 As String = "Address2"
		''' <summary>会社名</summary>
		Public Const ColLogCompanyName As String = "会社名"
		''' <summary>CompanyName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyCompanyName As String = "CompanyName"
		''' <summary>代表取締役</summary>
		Public Const ColLogRepresentative As String = "代表取締役"
		''' <summary>Representative 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyRepresentative As String = "Representative"
		''' <summary>名称</summary>
		Public Const ColLogEmployTestName As String = "名称"
		''' <summary>EmployTestName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestName As String = "EmployTestName"
		''' <summary>実施試験欄１</summary>
		Public Const ColLogExamineeTest1 As String = "実施試験欄１"
		''' <summary>ExamineeTest1 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyExamineeTest1 As String = "ExamineeTest1"
		''' <summary>実施試験欄２</summary>
		Public Const ColLogExamineeTest2 As String = "実施試験欄２"
		''' <summary>ExamineeTest2 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyExamineeTest2 As String = "ExamineeTest2"
		''' <summary>実施試験欄３</summary>
		Public Const ColLogExamineeTest3 As String = "実施試験欄３"
		''' <summary>ExamineeTest3 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyExamineeTest3 As String = "ExamineeTest3"
		''' <summary>実施試験欄４</summary>
		Public Const ColLogExamineeTest4 As String = "実施試験欄４"
		''' <summary>ExamineeTest4 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyExamineeTest4 As String = "ExamineeTest4"
		''' <summary>実施試験欄５</summary>
		Public Const ColLogExamineeTest5 As String = "実施試験欄５"
		''' <summary>ExamineeTest5 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyExamineeTest5 As String = "ExamineeTest5"
		''' <summary>開催日</summary>
		Public Const ColLogEmployTestDate As String = "開催日"
		''' <summary>EmployTestDate 論理サイズ[22] 物理サイズ[44] 精度[0] </summary>
		Public Const ColPhyEmployTestDate As String = "EmployTestDate"
		''' <summary>開催曜日</summary>
		Public Const ColLogEmployTestWeekday As String = "開催曜日"
		''' <summary>EmployTestWeekday 論理サイズ[2] 物理サイズ[4] 精度[0] </summary>
		Public Const ColPhyEmployTestWeekday As String = "EmployTestWeekday"
		''' <summary>開催時刻</summary>
		Public Const ColLogEmployTestTime As String = "開催時刻"
		''' <summary>EmployTestTime 論理サイズ[5] 物理サイズ[10] 精度[0] </summary>
		Public Const ColPhyEmployTestTime As String = "EmployTestTime"
		''' <summary>開催場所</summary>
		Public Const ColLogEmployTestSite As String = "開催場所"
		''' <summary>EmployTestSite 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestSite As String = "EmployTestSite"
		''' <summary>開催場所郵便番号</summary>
		Public Const ColLogEmployTestZipCode As String = "開催場所郵便番号"
		''' <summary>EmployTestZipCode 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyEmployTestZipCode As String = "EmployTestZipCode"
		''' <summary>開催場所住所１</summary>
		Public Const ColLogEmployTestAddress1 As String = "開催場所住所１"
		''' <summary>EmployTestAddress1 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress1 As String = "EmployTestAddress1"
		''' <summary>開催場所住所２</summary>
		Public Const ColLogEmployTestAddress2 As String = "開催場所住所２"
		''' <summary>EmployTestAddress2 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress2 As String = "EmployTestAddress2"
		''' <summary>交通手段</summary>
		Public Const ColLogTransportation As String = "交通手段"
		''' <summary>Transportation 論理サイズ[255] 物理サイズ[255] 精度[0] </summary>
		Public Const ColPhyTransportation As String = "Transportation"

		''' <summary>OperatorID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenOperatorID As Integer = 10
		''' <summary>ExamineeNO 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenExamineeNO As Integer = 10
		''' <summary>EmployTestID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenEmployTestID As Integer = 10
		''' <summary>Name 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenName As Integer = 80
		''' <summary>ZipCode 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenZipCode As Integer = 8
		''' <summary>Address1 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenAddress1 As Integer = 100
		''' <summary>Address2 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenAddress2 As Integer = 100
		''' <summary>CompanyName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenCompanyName As Integer = 40
		''' <summary>Representative 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenRepresentative As Integer = 80
		''' <summary>EmployTestName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestName As Integer = 40
		''' <summary>ExamineeTest1 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenExamineeTest1 As Integer = 80
		''' <summary>ExamineeTest2 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenExamineeTest2 As Integer = 80
		''' <summary>ExamineeTest3 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenExamineeTest3 As Integer = 80
		''' <summary>ExamineeTest4 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenExamineeTest4 As Integer = 80
		''' <summary>ExamineeTest5 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenExamineeTest5 As Integer = 80
		''' <summary>EmployTestDate 論理サイズ (22) 物理サイズ (44)</summary>
		Public Const LenEmployTestDate As Integer = 22
		''' <summary>EmployTestWeekday 論理サイズ (2) 物理サイズ (4)</summary>
		Public Const LenEmployTestWeekday As Integer = 2
		''' <summary>EmployTestTime 論理サイズ (5) 物理サイズ (10)</summary>
		Public Const LenEmployTestTime As Integer = 5
		''' <summary>EmployTestSite 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestSite As Integer = 40
		''' <summary>EmployTestZipCode 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenEmployTestZipCode As Integer = 8
		''' <summary>EmployTestAddress1 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress1 As Integer = 100
		''' <summary>EmployTestAddress2 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress2 As Integer = 100
		''' <summary>Transportation 論理サイズ (255) 物理サイズ (255)</summary>
		Public Const LenTransportation As Integer = 255

		''' <summary>OperatorID の型名称</summary>
		Public Const TypeOperatorID As String = "System.Decimal"
		''' <summary>ExamineeNO の型名称</summary>
		Public Const TypeExamineeNO As String = "System.Decimal"
		''' <summary>EmployTestID の型名称</summary>
		Public Const TypeEmployTestID As String = "System.Decimal"
		''' <summary>Name の型名称</summary>
		Public Const TypeName As String = "System.String"
		''' <summary>ZipCode の型名称</summary>
		Public Const TypeZipCode As String = "System.String"
		''' <summary>Address1 の型名称</summary>
		Public Const TypeAddress1 As String = "System.String"
		''' <summary>Address2 の型名称</summary>
		Public Const TypeAddress2 As String = "System.String"
		''' <summary>CompanyName の型名称</summary>
		Public Const TypeCompanyName As String = "System.String"
		''' <summary>Representative の型名称</summary>
		Public Const TypeRepresentative As String = "System.String"
		''' <summary>EmployTestName の型名称</summary>
		Public Const TypeEmployTestName As String = "System.String"
		''' <summary>ExamineeTest1 の型名称</summary>
		Public Const TypeExamineeTest1 As String = "System.String"
		''' <summary>ExamineeTest2 の型名称</summary>
		Public Const TypeExamineeTest2 As String = "System.String"
		''' <summary>ExamineeTest3 の型名称</summary>
		Public Const TypeExamineeTest3 As String = "System.String"
		''' <summary>ExamineeTest4 の型名称</summary>
		Public Const TypeExamineeTest4 As String = "System.String"
		''' <summary>ExamineeTest5 の型名称</summary>
		Public Const TypeExamineeTest5 As String = "System.String"
		''' <summary>EmployTestDate の型名称</summary>
		Public Const TypeEmployTestDate As String = "System.String"
		''' <summary>EmployTestWeekday の型名称</summary>
		Public Const TypeEmployTestWeekday As String = "System.String"
		''' <summary>EmployTestTime の型名称</summary>
		Public Const TypeEmployTestTime As String = "System.String"
		''' <summary>EmployTestSite の型名称</summary>
		Public Const TypeEmployTestSite As String = "System.String"
		''' <summary>EmployTestZipCode の型名称</summary>
		Public Const TypeEmployTestZipCode As String = "System.String"
		''' <summary>EmployTestAddress1 の型名称</summary>
		Public Const TypeEmployTestAddress1 As String = "System.String"
		''' <summary>EmployTestAddress2 の型名称</summary>
		Public Const TypeEmployTestAddress2 As String = "System.String"
		''' <summary>Transportation の型名称</summary>
		Public Const TypeTransportation As String = "System.String"

		''' <summary>
		''' The key order here is OperatorID, ExamineeNO, EmployTestID. In the two result tables
		''' EmployTestID and TestID come before ExamineeNO, so code that pairs key values by
		''' position must follow each table's own order.
		''' </summary>
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyExamineeNO As String = "ExamineeNO"
		Public Const KeyEmployTestID As String = "EmployTestID"

		''' <summary>
		''' The three key columns come first, in the order GetKeyColumnNameArray returns them,
		''' so indexes 0 to 2 here line up with the key array.
		''' </summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyExamineeNO)
				columnList.Add(KeyEmployTestID)
				columnList.Add(ColPhyName)
				columnList.Add(ColPhyZipCode)
				columnList.Add(ColPhyAddress1)
				columnList.Add(ColPhyAddress2)
				columnList.Add(ColPhyCompanyName)
				columnList.Add(ColPhyRepresentative)
				' EmployTestName has the logical name 名称 in three classes, while TestName uses
				' 試験名称. Logical names are display labels and repeat across tables; only the
				' physical name within a table identifies a column.
				columnList.Add(ColPhyEmployTestName)
				columnList.Add(ColPhyExamineeTest1)
				columnList.Add(ColPhyExamineeTest2)
				columnList.Add(ColPhyExamineeTest3)
				columnList.Add(ColPhyExamineeTest4)
				columnList.Add(ColPhyExamineeTest5)
				columnList.Add(ColPhyEmployTestDate)
				columnList.Add(ColPhyEmployTestWeekday)
				' EmployTestTime is a 5-character string, which an hours-and-minutes value
				' such as 09:30 fills exactly. EmployTestWeekday just before it is limited to
				' 2 characters.
				columnList.Add(ColPhyEmployTestTime)
				columnList.Add(ColPhyEmployTestSite)
				columnList.Add(ColPhyEmployTestZipCode)
				columnList.Add(ColPhyEmployTestAddress1)
				columnList.Add(ColPhyEmployTestAddress2)
				columnList.Add(ColPhyTransportation)
				' Index 22 is Transportation, the only column in this table whose logical and
				' physical sizes are both 255.
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

		''' <summary>
		''' Entry i is the type name for column i of GetColumnNameArray. Both arrays have 23
		''' entries and must stay aligned by index when a column is added, removed or reordered.
		''' </summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim typeList As System.Collections.ArrayList
			Try
				typeList = New System.Collections.ArrayList()
				typeList.Add(TypeOperatorID)
				typeList.Add(TypeExamineeNO)
				typeList.Add(TypeEmployTestID)
				typeList.Add(TypeName)
				typeList.Add(TypeZipCode)
				typeList.Add(TypeAddress1)
				typeList.Add(TypeAddress2)
				typeList.Add(TypeCompanyName)
				typeList.Add(TypeRepresentative)
				typeList.Add(TypeEmployTestName)
				typeList.Add(TypeExamineeTest1)
				typeList.Add(TypeExamineeTest2)
				typeList.Add(TypeExamineeTest3)
				typeList.Add(TypeExamineeTest4)
				typeList.Add(TypeExamineeTest5)
				typeList.Add(TypeEmployTestDate)
				typeList.Add(TypeEmployTestWeekday)
				typeList.Add(TypeEmployTestTime)
				typeList.Add(TypeEmployTestSite)
				typeList.Add(TypeEmployTestZipCode)
				typeList.Add(TypeEmployTestAddress1)
				typeList.Add(TypeEmployTestAddress2)
				typeList.Add(TypeTransportation)
				Return DirectCast(typeList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				typeList = Nothing
			End Try
		End Function

		''' <summary>
		''' The order here, OperatorID, ExamineeNO, EmployTestID, must match the first three
		''' entries of GetColumnNameArray.
		''' </summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyExamineeNO)
				columnList.Add(KeyEmployTestID)
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

	End Class


	''' <summary>
	''' 合否一覧
	''' </summary>
	Public Class rtEmployTestResultList
		''' <summary>
		''' The key is four columns: OperatorID, EmployTestID, TestID and ExamineeNO. Score is
		''' the only non-ID column typed System.Decimal; Evaluation and PassCheck are strings of
		''' 4 and 6 characters.
		''' </summary>
		Public Const TableLogicalName As String = "合否一覧"
		Public Const TablePhysicalName As String = "rtEmployTestResultList"

		''' <summary>操作者ＩＤ</summary>
		Public Const ColLogOperatorID As String = "操作者ＩＤ"
		''' <summary>OperatorID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyOperatorID As String = "OperatorID"
		''' <summary>採用試験ＩＤ</summary>
		Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
		''' <summary>EmployTestID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyEmployTestID As String = "EmployTestID"
		''' <summary>試験ＩＤ</summary>
		Public Const ColLogTestID As String = "試験ＩＤ"
		''' <summary>TestID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyTestID As String = "TestID"
		''' <summary>受付番号</summary>
		Public Const ColLogExamineeNO As String = "受付番号"
		''' <summary>ExamineeNO 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyExamineeNO As String = "ExamineeNO"
		''' <summary>名称</summary>
		Public Const ColLogEmployTestName As String = "名称"
		''' <summary>EmployTestName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestName As String = "EmployTestName"
		''' <summary>試験名称</summary>
		Public Const ColLogTestName As String = "試験名称"
		''' <summary>TestName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyTestName As String = "TestName"
		''' <summary>開催日</summary>
		Public Const ColLogEmployTestDate As String = "開催日"
		''' <summary>EmployTestDate 論理サイズ[22] 物理サイズ[44] 精度[0] </summary>
		Public Const ColPhyEmployTestDate As String = "EmployTestDate"
		''' <summary>開催曜日</summary>
		Public Const ColLogEmployTestWeekday As String = "開催曜日"
		''' <summary>EmployTestWeekday 論理サイズ[2] 物理サイズ[4] 精度[0] </summary>
		Public Const ColPhyEmployTestWeekday As String = "EmployTestWeekday"
		''' <summary>開催時刻</summary>
		Public Const ColLogEmployTestTime As String = "開催時刻"
		''' <summary>EmployTestTime 論理サイズ[5] 物理サイズ[10] 精度[0] </summary>
		Public Const ColPhyEmployTestTime As String = "EmployTestTime"
		''' <summary>開催場所</summary>
		Public Const ColLogEmployTestSite As String = "開催場所"
		''' <summary>EmployTestSite 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestSite As String = "EmployTestSite"
		''' <summary>開催場所郵便番号</summary>
		Public Const ColLogEmployTestZipCode As String = "開催場所郵便番号"
		''' <summary>EmployTestZipCode 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyEmployTestZipCode As String = "EmployTestZipCode"
		''' <summary>開催場所住所１</summary>
		Public Const ColLogEmployTestAddress1 As String = "開催場所住所１"
		''' <summary>EmployTestAddress1 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress1 As String = "EmployTestAddress1"
		''' <summary>開催場所住所２</summary>
		Public Const ColLogEmployTestAddress2 As String = "開催場所住所２"
		''' <summary>EmployTestAddress2 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress2 As String = "EmployTestAddress2"
		''' <summary>フリガナ</summary>
		Public Const ColLogNameKana As String = "フリガナ"
		''' <summary>NameKana 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyNameKana As String = "NameKana"
		''' <summary>氏名</summary>
		Public Const ColLogName As String = "氏名"
		''' <summary>Name 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyName As String = "Name"
		''' <summary>点数</summary>
		Public Const ColLogScore As String = "点数"
		''' <summary>Score 論理サイズ[4] 物理サイズ[4] 精度[0] </summary>
		Public Const ColPhyScore As String = "Score"
		''' <summary>評価</summary>
		Public Const ColLogEvaluation As String = "評価"
		''' <summary>Evaluation 論理サイズ[4] 物理サイズ[8] 精度[0] </summary>
		Public Const ColPhyEvaluation As String = "Evaluation"
		''' <summary>合否</summary>
		Public Const ColLogPassCheck As String = "合否"
		''' <summary>PassCheck 論理サイズ[6] 物理サイズ[12] 精度[0] </summary>
		Public Const ColPhyPassCheck As String = "PassCheck"

		''' <summary>OperatorID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenOperatorID As Integer = 10
		''' <summary>EmployTestID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenEmployTestID As Integer = 10
		''' <summary>TestID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenTestID As Integer = 10
		''' <summary>ExamineeNO 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenExamineeNO As Integer = 10
		''' <summary>EmployTestName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestName As Integer = 40
		''' <summary>TestName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenTestName As Integer = 40
		''' <summary>EmployTestDate 論理サイズ (22) 物理サイズ (44)</summary>
		Public Const LenEmployTestDate As Integer = 22
		''' <summary>EmployTestWeekday 論理サイズ (2) 物理サイズ (4)</summary>
		Public Const LenEmployTestWeekday As Integer = 2
		''' <summary>EmployTestTime 論理サイズ (5) 物理サイズ (10)</summary>
		Public Const LenEmployTestTime As Integer = 5
		''' <summary>EmployTestSite 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestSite As Integer = 40
		''' <summary>EmployTestZipCode 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenEmployTestZipCode As Integer = 8
		''' <summary>EmployTestAddress1 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress1 As Integer = 100
		''' <summary>EmployTestAddress2 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress2 As Integer = 100
		''' <summary>NameKana 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenNameKana As Integer = 80
		''' <summary>Name 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenName As Integer = 80
		''' <summary>Score 論理サイズ (4) 物理サイズ (4)</summary>
		Public Const LenScore As Integer = 4
		''' <summary>Evaluation 論理サイズ (4) 物理サイズ (8)</summary>
		Public Const LenEvaluation As Integer = 4
		''' <summary>PassCheck 論理サイズ (6) 物理サイズ (12)</summary>
		Public Const LenPassCheck As Integer = 6

		''' <summary>OperatorID の型名称</summary>
		Public Const TypeOperatorID As String = "System.Decimal"
		''' <summary>EmployTestID の型名称</summary>
		Public Const TypeEmployTestID As String = "System.Decimal"
		''' <summary>TestID の型名称</summary>
		Public Const TypeTestID As String = "System.Decimal"
		''' <summary>ExamineeNO の型名称</summary>
		Public Const TypeExamineeNO As String = "System.Decimal"
		''' <summary>EmployTestName の型名称</summary>
		Public Const TypeEmployTestName As String = "System.String"
		''' <summary>TestName の型名称</summary>
		Public Const TypeTestName As String = "System.String"
		''' <summary>EmployTestDate の型名称</summary>
		Public Const TypeEmployTestDate As String = "System.String"
		''' <summary>EmployTestWeekday の型名称</summary>
		Public Const TypeEmployTestWeekday As String = "System.String"
		''' <summary>EmployTestTime の型名称</summary>
		Public Const TypeEmployTestTime As String = "System.String"
		''' <summary>EmployTestSite の型名称</summary>
		Public Const TypeEmployTestSite As String = "System.String"
		''' <summary>EmployTestZipCode の型名称</summary>
		Public Const TypeEmployTestZipCode As String = "System.String"
		''' <summary>EmployTestAddress1 の型名称</summary>
		Public Const TypeEmployTestAddress1 As String = "System.String"
		''' <summary>EmployTestAddress2 の型名称</summary>
		Public Const TypeEmployTestAddress2 As String = "System.String"
		''' <summary>NameKana の型名称</summary>
		Public Const TypeNameKana As String = "System.String"
		''' <summary>Name の型名称</summary>
		Public Const TypeName As String = "System.String"
		''' <summary>Score の型名称</summary>
		Public Const TypeScore As String = "System.Decimal"
		''' <summary>Evaluation の型名称</summary>
		Public Const TypeEvaluation As String = "System.String"
		''' <summary>PassCheck の型名称</summary>
		Public Const TypePassCheck As String = "System.String"

		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployTestID As String = "EmployTestID"
		Public Const KeyTestID As String = "TestID"
		Public Const KeyExamineeNO As String = "ExamineeNO"

		''' <summary>
		''' The four key columns come first, in the order GetKeyColumnNameArray returns them, so
		''' indexes 0 to 3 here line up with the key array.
		''' </summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyEmployTestID)
				columnList.Add(KeyTestID)
				columnList.Add(KeyExamineeNO)
				columnList.Add(ColPhyEmployTestName)
				columnList.Add(ColPhyTestName)
				columnList.Add(ColPhyEmployTestDate)
				columnList.Add(ColPhyEmployTestWeekday)
				columnList.Add(ColPhyEmployTestTime)
				columnList.Add(ColPhyEmployTestSite)
				columnList.Add(ColPhyEmployTestZipCode)
				columnList.Add(ColPhyEmployTestAddress1)
				columnList.Add(ColPhyEmployTestAddress2)
				columnList.Add(ColPhyNameKana)
				columnList.Add(ColPhyName)
				' Score is the only column outside the ID columns that is typed
				' System.Decimal. Its type entry sits at the same index 15 in
				' GetTypeNameArray.
				columnList.Add(ColPhyScore)
				columnList.Add(ColPhyEvaluation)
				columnList.Add(ColPhyPassCheck)
				' Indexes 15 to 17 (Score, Evaluation, PassCheck) are the three columns that
				' rtEmployTestResult does not have.
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

		''' <summary>
		''' Entry i is the type name for column i of GetColumnNameArray. Both arrays have 18
		''' entries, and index 15 (Score) is the only non-key System.Decimal.
		''' </summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim typeList As System.Collections.ArrayList
			Try
				typeList = New System.Collections.ArrayList()
				typeList.Add(TypeOperatorID)
				typeList.Add(TypeEmployTestID)
				typeList.Add(TypeTestID)
				typeList.Add(TypeExamineeNO)
				typeList.Add(TypeEmployTestName)
				typeList.Add(TypeTestName)
				typeList.Add(TypeEmployTestDate)
				typeList.Add(TypeEmployTestWeekday)
				typeList.Add(TypeEmployTestTime)
				typeList.Add(TypeEmployTestSite)
				typeList.Add(TypeEmployTestZipCode)
				typeList.Add(TypeEmployTestAddress1)
				typeList.Add(TypeEmployTestAddress2)
				typeList.Add(TypeNameKana)
				typeList.Add(TypeName)
				typeList.Add(TypeScore)
				typeList.Add(TypeEvaluation)
				typeList.Add(TypePassCheck)
				Return DirectCast(typeList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				typeList = Nothing
			End Try
		End Function

		''' <summary>
		''' The order here must match the first four entries of GetColumnNameArray.
		''' </summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyEmployTestID)
				columnList.Add(KeyTestID)
				columnList.Add(KeyExamineeNO)
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

	End Class


	''' <summary>
	''' 採用試験結果記入用紙
	''' </summary>
	Public Class rtEmployTestResult
		''' <summary>
		''' This table has the first 15 columns of rtEmployTestResultList, in the same order and
		''' with the same four key columns, but without Score, Evaluation and PassCheck. A
		''' change to a shared column normally has to be made in both classes.
		''' </summary>
		Public Const TableLogicalName As String = "採用試験結果記入用紙"
		Public Const TablePhysicalName As String = "rtEmployTestResult"

		''' <summary>操作者ＩＤ</summary>
		Public Const ColLogOperatorID As String = "操作者ＩＤ"
		''' <summary>OperatorID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyOperatorID As String = "OperatorID"
		''' <summary>採用試験ＩＤ</summary>
		Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
		''' <summary>EmployTestID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyEmployTestID As String = "EmployTestID"
		''' <summary>試験ＩＤ</summary>
		Public Const ColLogTestID As String = "試験ＩＤ"
		''' <summary>TestID 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyTestID As String = "TestID"
		''' <summary>受付番号</summary>
		Public Const ColLogExamineeNO As String = "受付番号"
		''' <summary>ExamineeNO 論理サイズ[10] 物理サイズ[18] 精度[0] </summary>
		Public Const ColPhyExamineeNO As String = "ExamineeNO"
		''' <summary>名称</summary>
		Public Const ColLogEmployTestName As String = "名称"
		''' <summary>EmployTestName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestName As String = "EmployTestName"
		''' <summary>試験名称</summary>
		Public Const ColLogTestName As String = "試験名称"
		''' <summary>TestName 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyTestName As String = "TestName"
		''' <summary>開催日</summary>
		Public Const ColLogEmployTestDate As String = "開催日"
		''' <summary>EmployTestDate 論理サイズ[22] 物理サイズ[44] 精度[0] </summary>
		Public Const ColPhyEmployTestDate As String = "EmployTestDate"
		''' <summary>開催曜日</summary>
		Public Const ColLogEmployTestWeekday As String = "開催曜日"
		''' <summary>EmployTestWeekday 論理サイズ[2] 物理サイズ[4] 精度[0] </summary>
		Public Const ColPhyEmployTestWeekday As String = "EmployTestWeekday"
		''' <summary>開催時刻</summary>
		Public Const ColLogEmployTestTime As String = "開催時刻"
		''' <summary>EmployTestTime 論理サイズ[5] 物理サイズ[10] 精度[0] </summary>
		Public Const ColPhyEmployTestTime As String = "EmployTestTime"
		''' <summary>開催場所</summary>
		Public Const ColLogEmployTestSite As String = "開催場所"
		''' <summary>EmployTestSite 論理サイズ[40] 物理サイズ[80] 精度[0] </summary>
		Public Const ColPhyEmployTestSite As String = "EmployTestSite"
		''' <summary>開催場所郵便番号</summary>
		Public Const ColLogEmployTestZipCode As String = "開催場所郵便番号"
		''' <summary>EmployTestZipCode 論理サイズ[8] 物理サイズ[16] 精度[0] </summary>
		Public Const ColPhyEmployTestZipCode As String = "EmployTestZipCode"
		''' <summary>開催場所住所１</summary>
		Public Const ColLogEmployTestAddress1 As String = "開催場所住所１"
		''' <summary>EmployTestAddress1 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress1 As String = "EmployTestAddress1"
		''' <summary>開催場所住所２</summary>
		Public Const ColLogEmployTestAddress2 As String = "開催場所住所２"
		''' <summary>EmployTestAddress2 論理サイズ[100] 物理サイズ[200] 精度[0] </summary>
		Public Const ColPhyEmployTestAddress2 As String = "EmployTestAddress2"
		''' <summary>フリガナ</summary>
		Public Const ColLogNameKana As String = "フリガナ"
		''' <summary>NameKana 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyNameKana As String = "NameKana"
		''' <summary>氏名</summary>
		Public Const ColLogName As String = "氏名"
		''' <summary>Name 論理サイズ[80] 物理サイズ[160] 精度[0] </summary>
		Public Const ColPhyName As String = "Name"

		''' <summary>OperatorID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenOperatorID As Integer = 10
		''' <summary>EmployTestID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenEmployTestID As Integer = 10
		''' <summary>TestID 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenTestID As Integer = 10
		''' <summary>ExamineeNO 論理サイズ (10) 物理サイズ (18)</summary>
		Public Const LenExamineeNO As Integer = 10
		''' <summary>EmployTestName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestName As Integer = 40
		''' <summary>TestName 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenTestName As Integer = 40
		''' <summary>EmployTestDate 論理サイズ (22) 物理サイズ (44)</summary>
		Public Const LenEmployTestDate As Integer = 22
		''' <summary>EmployTestWeekday 論理サイズ (2) 物理サイズ (4)</summary>
		Public Const LenEmployTestWeekday As Integer = 2
		''' <summary>EmployTestTime 論理サイズ (5) 物理サイズ (10)</summary>
		Public Const LenEmployTestTime As Integer = 5
		''' <summary>EmployTestSite 論理サイズ (40) 物理サイズ (80)</summary>
		Public Const LenEmployTestSite As Integer = 40
		''' <summary>EmployTestZipCode 論理サイズ (8) 物理サイズ (16)</summary>
		Public Const LenEmployTestZipCode As Integer = 8
		''' <summary>EmployTestAddress1 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress1 As Integer = 100
		''' <summary>EmployTestAddress2 論理サイズ (100) 物理サイズ (200)</summary>
		Public Const LenEmployTestAddress2 As Integer = 100
		''' <summary>NameKana 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenNameKana As Integer = 80
		''' <summary>Name 論理サイズ (80) 物理サイズ (160)</summary>
		Public Const LenName As Integer = 80

		''' <summary>OperatorID の型名称</summary>
		Public Const TypeOperatorID As String = "System.Decimal"
		''' <summary>EmployTestID の型名称</summary>
		Public Const TypeEmployTestID As String = "System.Decimal"
		''' <summary>TestID の型名称</summary>
		Public Const TypeTestID As String = "System.Decimal"
		''' <summary>ExamineeNO の型名称</summary>
		Public Const TypeExamineeNO As String = "System.Decimal"
		''' <summary>EmployTestName の型名称</summary>
		Public Const TypeEmployTestName As String = "System.String"
		''' <summary>TestName の型名称</summary>
		Public Const TypeTestName As String = "System.String"
		''' <summary>EmployTestDate の型名称</summary>
		Public Const TypeEmployTestDate As String = "System.String"
		''' <summary>EmployTestWeekday の型名称</summary>
		Public Const TypeEmployTestWeekday As String = "System.String"
		''' <summary>EmployTestTime の型名称</summary>
		Public Const TypeEmployTestTime As String = "System.String"
		''' <summary>EmployTestSite の型名称</summary>
		Public Const TypeEmployTestSite As String = "System.String"
		''' <summary>EmployTestZipCode の型名称</summary>
		Public Const TypeEmployTestZipCode As String = "System.String"
		''' <summary>EmployTestAddress1 の型名称</summary>
		Public Const TypeEmployTestAddress1 As String = "System.String"
		''' <summary>EmployTestAddress2 の型名称</summary>
		Public Const TypeEmployTestAddress2 As String = "System.String"
		''' <summary>NameKana の型名称</summary>
		Public Const TypeNameKana As String = "System.String"
		''' <summary>Name の型名称</summary>
		Public Const TypeName As String = "System.String"

		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployTestID As String = "EmployTestID"
		Public Const KeyTestID As String = "TestID"
		Public Const KeyExamineeNO As String = "ExamineeNO"

		''' <summary>
		''' The four key columns come first, in the order GetKeyColumnNameArray returns them.
		''' The remaining eleven follow the same order as in rtEmployTestResultList.
		''' </summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyEmployTestID)
				columnList.Add(KeyTestID)
				columnList.Add(KeyExamineeNO)
				columnList.Add(ColPhyEmployTestName)
				columnList.Add(ColPhyTestName)
				columnList.Add(ColPhyEmployTestDate)
				columnList.Add(ColPhyEmployTestWeekday)
				columnList.Add(ColPhyEmployTestTime)
				columnList.Add(ColPhyEmployTestSite)
				columnList.Add(ColPhyEmployTestZipCode)
				columnList.Add(ColPhyEmployTestAddress1)
				columnList.Add(ColPhyEmployTestAddress2)
				columnList.Add(ColPhyNameKana)
				columnList.Add(ColPhyName)
				' This array ends at Name, index 14. Indexes 0 to 14 of
				' rtEmployTestResultList.GetColumnNameArray hold the same names.
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

		''' <summary>
		''' Entry i is the type name for column i of GetColumnNameArray. Both arrays have 15
		''' entries and must be changed together so the indexes keep matching.
		''' </summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim typeList As System.Collections.ArrayList
			Try
				typeList = New System.Collections.ArrayList()
				typeList.Add(TypeOperatorID)
				typeList.Add(TypeEmployTestID)
				typeList.Add(TypeTestID)
				typeList.Add(TypeExamineeNO)
				typeList.Add(TypeEmployTestName)
				typeList.Add(TypeTestName)
				typeList.Add(TypeEmployTestDate)
				typeList.Add(TypeEmployTestWeekday)
				typeList.Add(TypeEmployTestTime)
				typeList.Add(TypeEmployTestSite)
				typeList.Add(TypeEmployTestZipCode)
				typeList.Add(TypeEmployTestAddress1)
				typeList.Add(TypeEmployTestAddress2)
				typeList.Add(TypeNameKana)
				typeList.Add(TypeName)
				Return DirectCast(typeList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				typeList = Nothing
			End Try
		End Function

		''' <summary>
		''' This has the same four keys, in the same order, as
		''' rtEmployTestResultList.GetKeyColumnNameArray.
		''' </summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim columnList As System.Collections.ArrayList
			Try
				columnList = New System.Collections.ArrayList()
				columnList.Add(KeyOperatorID)
				columnList.Add(KeyEmployTestID)
				columnList.Add(KeyTestID)
				columnList.Add(KeyExamineeNO)
				Return DirectCast(columnList.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				columnList = Nothing
			End Try
		End Function

	End Class

End Class
