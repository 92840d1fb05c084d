''' <summary>
''' 入力項目の長さ(バイト数)。値はテーブル定義の長さと同じ
''' </summary>
Public Class Constants
    ''' <summary>
    ''' Each constant copies a column length from the table definitions, so a changed column length
    ''' reaches these input limits when the code is rebuilt.
    ''' </summary>
    Public Const LENGTH_EMPLOYEENO As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenEmployeeNO
    ''' <summary>
    ''' The family name column's length serves as the limit for names in general.
    ''' </summary>
    Public Const LENGTH_NAME As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenFamilyName
    Public Const LENGTH_EMPLOYMENTCLASSNAME As Integer = TellaNex.Define.DataBaseDefine.mtEmploymentClass.LenEmploymentClassName
    Public Const LENGTH_QUALIFICATIONNAME As Integer = TellaNex.Define.DataBaseDefine.mtQualification.LenQualificationName
    ''' <summary>
    ''' The city column's length serves as the limit for the address as a whole.
    ''' </summary>
    Public Const LENGTH_ADDRESS As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenCity
    Public Const LENGTH_SCHOOLNAME As Integer = TellaNex.Define.DataBaseDefine.dtEmployeeSchoolHistory.LenSchoolName
End Class

''' <summary>
''' ライセンスの種類(EnumDefine.LicenseTypes の別名)
''' </summary>
Public Class LicenseTypeKind
    ''' <summary>
    ''' Aliases of LicenseTypes members; the names differ in places, FORMAL being Regular and NONE
    ''' being Error, so map by value, not by name.
    ''' </summary>
    Public Const TRIAL As TellaNex.Define.EnumDefine.LicenseTypes = TellaNex.Define.EnumDefine.LicenseTypes.Trial
    Public Const FORMAL As TellaNex.Define.EnumDefine.LicenseTypes = TellaNex.Define.EnumDefine.LicenseTypes.Regular
    Public Const MONITOR As TellaNex.Define.EnumDefine.LicenseTypes = TellaNex.Define.EnumDefine.LicenseTypes.Monitor
    Public Const NONE As TellaNex.Define.EnumDefine.LicenseTypes = TellaNex.Define.EnumDefine.LicenseTypes.Error
    Public Const FREE As TellaNex.Define.EnumDefine.LicenseTypes = TellaNex.Define.EnumDefine.LicenseTypes.Free
End Class
