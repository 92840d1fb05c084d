' Describes five employee-history tables as classes nested in DataBaseDefine. Each class holds
' string constants for the table's logical and physical names, each column's logical and physical
' names, integer length constants, .NET type-name strings and the key column names. Three shared
' functions per class rebuild arrays on every call: physical column names, type names and key
' column names, all in one field order. The column and type arrays are parallel, so element i of
' one describes the same column as element i of the other. In every class the keys OperatorID and
' EmployeeID lead both arrays.
Option Explicit On
Option Strict On

Partial Public Class DataBaseDefine

#Region "社員資格一覧"
	''' <summary>
	''' Qualification list: four columns, the first two forming the key; the functions below, not
	''' the order of the constants, fix the field order callers see.
	''' </summary>
	Public Class rtEmployeeQualificationList
		Public Const TableLogicalName As String = "社員資格一覧"
		Public Const TablePhysicalName As String = "rtEmployeeQualificationList"
		Public Const ColLogOperatorID As String = "操作者ID"
		Public Const ColPhyOperatorID As String = "OperatorID"
		Public Const ColLogEmployeeID As String = "社員ID"
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		Public Const ColLogQualificationName As String = "資格名"
		Public Const ColPhyQualificationName As String = "QualificationName"
		''' <summary>
		''' Logical and physical names are paired per column; Timing here has the logical name 取得年月,
		''' while the school and company tables use 年月 for the same physical name.
		''' </summary>
		Public Const ColLogTiming As String = "取得年月"
		Public Const ColPhyTiming As String = "Timing"
		''' <summary>
		''' One integer per column, kept alongside the names; none of the three functions below
		''' places them in an array.
		''' </summary>
		Public Const LenOperatorID As Integer = 10
		Public Const LenEmployeeID As Integer = 10
		Public Const LenQualificationName As Integer = 40
		Public Const LenTiming As Integer = 10
		''' <summary>
		''' Type names are full .NET names in the form Type.GetType accepts; the two IDs are Decimal
		''' while Timing is held as a string rather than a date type.
		''' </summary>
		Public Const TypeOperatorID As String = "System.Decimal"
		Public Const TypeEmployeeID As String = "System.Decimal"
		Public Const TypeQualificationName As String = "System.String"
		Public Const TypeTiming As String = "System.String"
		''' <summary>
		''' Key constants carry the same text as ColPhyOperatorID and ColPhyEmployeeID, and
		''' GetColumnNameArray adds the Key constants, so renaming a key column means changing both
		''' pairs to keep the arrays consistent.
		''' </summary>
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployeeID As String = "EmployeeID"

		''' <summary>物理名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetColumnNameArray() As String()
			' A new list and array are built per call, so a caller may alter the returned array
			' without affecting later calls or other callers.
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				' Order must match GetTypeNameArray: index 2 is QualificationName here and
				' System.String there, index 3 is Timing and System.String.
				List.Add(ColPhyQualificationName)			'フィールド(3)：資格名
				List.Add(ColPhyTiming)			'フィールド(4)：取得年月
				' ToArray(GetType(String)) creates a real String() but is declared to return
				' Array, so Option Strict On needs this CType; the untyped ToArray() would give
				' Object() and the cast would fail at run time. Assigning to the function name
				' returns the value once Finally has run.
				GetColumnNameArray = CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				' Rethrows the same exception with its stack trace intact; no failure is handled
				' in these functions.
				Throw
			Finally
				' Only the local reference is cleared; the array already produced is separate from
				' the list.
				List = Nothing
			End Try
		End Function

		''' <summary>型名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(TypeOperatorID)			'フィールド(1)：操作者ID
				List.Add(TypeEmployeeID)			'フィールド(2)：社員ID
				List.Add(TypeQualificationName)			'フィールド(3)：資格名
				List.Add(TypeTiming)			'フィールド(4)：取得年月
				' Yields {System.Decimal, System.Decimal, System.String, System.String}, four
				' elements like the column array.
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>キー項目のフィールド名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				' The keys are the first two entries of GetColumnNameArray in the same order, so a
				' key's index here equals its column index there.
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

	End Class
#End Region

#Region "社員学歴一覧"
	''' <summary>
	''' School history: the same layout as the qualification table plus a fifth string column,
	''' SchoolHistoryClassName, giving five-element column and type arrays.
	''' </summary>
	Public Class rtEmployeeSchoolHistoryList
		Public Const TableLogicalName As String = "社員学歴一覧"
		Public Const TablePhysicalName As String = "rtEmployeeSchoolHistoryList"
		Public Const ColLogOperatorID As String = "操作者ID"
		Public Const ColPhyOperatorID As String = "OperatorID"
		Public Const ColLogEmployeeID As String = "社員ID"
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		Public Const ColLogSchoolName As String = "学校名"
		Public Const ColPhySchoolName As String = "SchoolName"
		Public Const ColLogTiming As String = "年月"
		Public Const ColPhyTiming As String = "Timing"
		Public Const ColLogSchoolHistoryClassName As String = "学歴区分名"
		Public Const ColPhySchoolHistoryClassName As String = "SchoolHistoryClassName"
		Public Const LenOperatorID As Integer = 10
		Public Const LenEmployeeID As Integer = 10
		Public Const LenSchoolName As Integer = 40
		Public Const LenTiming As Integer = 10
		Public Const LenSchoolHistoryClassName As Integer = 20
		Public Const TypeOperatorID As String = "System.Decimal"
		Public Const TypeEmployeeID As String = "System.Decimal"
		Public Const TypeSchoolName As String = "System.String"
		Public Const TypeTiming As String = "System.String"
		Public Const TypeSchoolHistoryClassName As String = "System.String"
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployeeID As String = "EmployeeID"

		''' <summary>物理名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				List.Add(ColPhySchoolName)			'フィールド(3)：学校名
				List.Add(ColPhyTiming)			'フィールド(4)：年月
				' Fifth field; TypeSchoolHistoryClassName sits at the same index in
				' GetTypeNameArray, so adding a column means appending to both functions at
				' matching positions.
				List.Add(ColPhySchoolHistoryClassName)			'フィールド(5)：学歴区分名
				GetColumnNameArray = CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>型名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(TypeOperatorID)			'フィールド(1)：操作者ID
				List.Add(TypeEmployeeID)			'フィールド(2)：社員ID
				List.Add(TypeSchoolName)			'フィールド(3)：学校名
				List.Add(TypeTiming)			'フィールド(4)：年月
				' Five type names here against five column names in GetColumnNameArray; a count
				' mismatch would shift every later column's type.
				List.Add(TypeSchoolHistoryClassName)			'フィールド(5)：学歴区分名
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>キー項目のフィールド名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				' The key array stays at two elements even though this table has five columns.
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

	End Class
#End Region

#Region "社員職歴一覧"
	''' <summary>
	''' Company history mirrors the school-history class field for field, with CompanyName and
	''' CompanyHistoryClassName in place of the school columns.
	''' </summary>
	Public Class rtEmployeeCompanyList
		Public Const TableLogicalName As String = "社員職歴一覧"
		Public Const TablePhysicalName As String = "rtEmployeeCompanyList"
		Public Const ColLogOperatorID As String = "操作者ID"
		Public Const ColPhyOperatorID As String = "OperatorID"
		Public Const ColLogEmployeeID As String = "社員ID"
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		Public Const ColLogCompanyName As String = "会社名"
		Public Const ColPhyCompanyName As String = "CompanyName"
		Public Const ColLogTiming As String = "年月"
		Public Const ColPhyTiming As String = "Timing"
		Public Const ColLogCompanyHistoryClassName As String = "職歴区分名"
		Public Const ColPhyCompanyHistoryClassName As String = "CompanyHistoryClassName"
		Public Const LenOperatorID As Integer = 10
		Public Const LenEmployeeID As Integer = 10
		Public Const LenCompanyName As Integer = 40
		Public Const LenTiming As Integer = 10
		Public Const LenCompanyHistoryClassName As Integer = 20
		Public Const TypeOperatorID As String = "System.Decimal"
		Public Const TypeEmployeeID As String = "System.Decimal"
		Public Const TypeCompanyName As String = "System.String"
		Public Const TypeTiming As String = "System.String"
		Public Const TypeCompanyHistoryClassName As String = "System.String"
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployeeID As String = "EmployeeID"

		''' <summary>物理名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				List.Add(ColPhyCompanyName)			'フィールド(3)：会社名
				List.Add(ColPhyTiming)			'フィールド(4)：年月
				' Result for this table: {OperatorID, EmployeeID, CompanyName, Timing,
				' CompanyHistoryClassName}.
				List.Add(ColPhyCompanyHistoryClassName)			'フィールド(5)：職歴区分名
				GetColumnNameArray = CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>型名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(TypeOperatorID)			'フィールド(1)：操作者ID
				List.Add(TypeEmployeeID)			'フィールド(2)：社員ID
				List.Add(TypeCompanyName)			'フィールド(3)：会社名
				List.Add(TypeTiming)			'フィールド(4)：年月
				' Produces {System.Decimal, System.Decimal, System.String, System.String,
				' System.String}; the last three are all strings, so only position tells them
				' apart.
				List.Add(TypeCompanyHistoryClassName)			'フィールド(5)：職歴区分名
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>キー項目のフィールド名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

	End Class
#End Region

#Region "配属履歴一覧"
	''' <summary>
	''' Section history replaces the single Timing column with StartDate and EndDate, and
	''' SectionName carries the largest length constant in this file, 120.
	''' </summary>
	Public Class rtSectionHistoryList
		Public Const TableLogicalName As String = "配属履歴一覧"
		Public Const TablePhysicalName As String = "rtSectionHistoryList"
		Public Const ColLogOperatorID As String = "操作者ID"
		Public Const ColPhyOperatorID As String = "OperatorID"
		Public Const ColLogEmployeeID As String = "社員ID"
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		Public Const ColLogSectionName As String = "部署名"
		Public Const ColPhySectionName As String = "SectionName"
		Public Const ColLogStartDate As String = "適用開始日"
		Public Const ColPhyStartDate As String = "StartDate"
		Public Const ColLogEndDate As String = "適用終了日"
		Public Const ColPhyEndDate As String = "EndDate"
		Public Const LenOperatorID As Integer = 10
		Public Const LenEmployeeID As Integer = 10
		Public Const LenSectionName As Integer = 120
		''' <summary>
		''' Start and end dates share a length constant of 14, unlike Timing's 10 in the other
		''' tables.
		''' </summary>
		Public Const LenStartDate As Integer = 14
		Public Const LenEndDate As Integer = 14
		Public Const TypeOperatorID As String = "System.Decimal"
		Public Const TypeEmployeeID As String = "System.Decimal"
		Public Const TypeSectionName As String = "System.String"
		Public Const TypeStartDate As String = "System.String"
		Public Const TypeEndDate As String = "System.String"
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployeeID As String = "EmployeeID"

		''' <summary>物理名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				List.Add(ColPhySectionName)			'フィールド(3)：部署名
				' StartDate precedes EndDate here and in GetTypeNameArray; both are typed
				' System.String, not a date type.
				List.Add(ColPhyStartDate)			'フィールド(4)：適用開始日
				List.Add(ColPhyEndDate)			'フィールド(5)：適用終了日
				GetColumnNameArray = CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>型名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(TypeOperatorID)			'フィールド(1)：操作者ID
				List.Add(TypeEmployeeID)			'フィールド(2)：社員ID
				List.Add(TypeSectionName)			'フィールド(3)：部署名
				List.Add(TypeStartDate)			'フィールド(4)：適用開始日
				List.Add(TypeEndDate)			'フィールド(5)：適用終了日
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>キー項目のフィールド名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

	End Class
#End Region

#Region "役職履歴一覧"
	''' <summary>
	''' Post history matches rtSectionHistoryList column for column, with PostName in place of
	''' SectionName and a length constant of 40 instead of 120.
	''' </summary>
	Public Class rtPostHistoryList
		Public Const TableLogicalName As String = "役職履歴一覧"
		Public Const TablePhysicalName As String = "rtPostHistoryList"
		Public Const ColLogOperatorID As String = "操作者ID"
		Public Const ColPhyOperatorID As String = "OperatorID"
		Public Const ColLogEmployeeID As String = "社員ID"
		Public Const ColPhyEmployeeID As String = "EmployeeID"
		Public Const ColLogPostName As String = "役職名"
		Public Const ColPhyPostName As String = "PostName"
		Public Const ColLogStartDate As String = "適用開始日"
		Public Const ColPhyStartDate As String = "StartDate"
		Public Const ColLogEndDate As String = "適用終了日"
		Public Const ColPhyEndDate As String = "EndDate"
		Public Const LenOperatorID As Integer = 10
		Public Const LenEmployeeID As Integer = 10
		Public Const LenPostName As Integer = 40
		Public Const LenStartDate As Integer = 14
		Public Const LenEndDate As Integer = 14
		Public Const TypeOperatorID As String = "System.Decimal"
		Public Const TypeEmployeeID As String = "System.Decimal"
		Public Const TypePostName As String = "System.String"
		Public Const TypeStartDate As String = "System.String"
		Public Const TypeEndDate As String = "System.String"
		Public Const KeyOperatorID As String = "OperatorID"
		Public Const KeyEmployeeID As String = "EmployeeID"

		''' <summary>物理名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				List.Add(ColPhyPostName)			'フィールド(3)：役職名
				List.Add(ColPhyStartDate)			'フィールド(4)：適用開始日
				' EndDate is the last of five entries; its type at the same index is TypeEndDate,
				' System.String.
				List.Add(ColPhyEndDate)			'フィールド(5)：適用終了日
				GetColumnNameArray = CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>型名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetTypeNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				List.Add(TypeOperatorID)			'フィールド(1)：操作者ID
				List.Add(TypeEmployeeID)			'フィールド(2)：社員ID
				List.Add(TypePostName)			'フィールド(3)：役職名
				List.Add(TypeStartDate)			'フィールド(4)：適用開始日
				List.Add(TypeEndDate)			'フィールド(5)：適用終了日
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

		''' <summary>キー項目のフィールド名をフィールド順に格納した配列を取得する。</summary>
		Public Shared Function GetKeyColumnNameArray() As String()
			Dim List As ArrayList
			Try
				List = New ArrayList
				' Same key array as every other class in this file: OperatorID, then EmployeeID.
				List.Add(KeyOperatorID)			'フィールド(1)：操作者ID
				List.Add(KeyEmployeeID)			'フィールド(2)：社員ID
				Return CType(List.ToArray(GetType(String)), String())
			Catch ex As Exception
				Throw
			Finally
				List = Nothing
			End Try
		End Function

	End Class
#End Region

End Class
