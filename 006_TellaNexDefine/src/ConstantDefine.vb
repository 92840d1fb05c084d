''' <summary>
''' Holds shared string names, relative file paths, a framework version string and zero default
''' values for ID, score and class fields, all reached through the class name rather than an
''' instance.
''' </summary>
Public Class ConstantDefine

    ' %ID%
    Public Const ColPhyRowState As String = "RowState"

    ' %ファイル%
    Public Const URL As String = "http://www.vendor-site.example/"
    ''' <summary>
    ''' The three zip CSV names are relative paths with a backslash separator, so they only point at
    ''' a real file once combined with a base directory.
    ''' </summary>
    Public Const Zip1FileName As String = "zip\zip1.csv"
    Public Const Zip2FileName As String = "zip\zip2.csv"
    Public Const Zip3FileName As String = "zip\zip3.csv"

    Public Const LicenseFileName As String = "license.xml"

    Public Const SettingFileName As String = "app.config"

    Public Const CreateTableFileName As String = "create.sql"
    Public Const CreateTableLogFileName As String = "CreateTable.log"

    ' %Framework%
    Public Const FrameworkVersion As String = "v2.0.50727"

    ' %コードの内容%
    Public Const DefaultEvaluation As String = "" ' ''
    ''' <summary>
    ''' Each default here is Decimal zero; Const values are copied into referencing code at compile
    ''' time, so changing one needs a rebuild of every referencing assembly.
    ''' </summary>
    Public Const DefaultApplicantNo As Decimal = 0
    Public Const DefaultExamineeNo As Decimal = 0
    Public Const DefaultBriefingID As Decimal = 0
    Public Const DefaultEmployTestID As Decimal = 0
    Public Const DefaultTestID As Decimal = 0
    Public Const DefaultQualificationID As Decimal = 0
    Public Const DefaultOperatorID As Decimal = 0
    Public Const DefaultScore As Decimal = 0
    Public Const DefaultEmployeeID As Decimal = 0
    Public Const DefaultTransferApplicationID As Decimal = 0
    Public Const DefaultPostID As Decimal = 0
    Public Const DefaultSectionID As Decimal = 0
    Public Const DefaultTransferDecisionClass As Integer = 0

    ' %色%
    Public Shared ReadOnly ReadOnlyCellBackColor As System.Drawing.Color = System.Drawing.Color.LightGray

    ''' <summary>
    ''' These defaults are Integer, not Decimal like the earlier IDs.
    ''' </summary>
    Public Const DefaultBeginWorkHistoryID As Integer = 0
    Public Const DefaultDutyHistoryID As Integer = 0
    Public Const DefaultEmploymentConditionID As Integer = 0

    Public Const DefaultDutyPlaceID As Integer = 0
 End Class
