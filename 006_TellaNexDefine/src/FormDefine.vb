''' <summary>
''' Fully qualified form names. Each value is the module namespace from NamespaceDefine plus the
''' constant's own name, so Employee.EmployeeInput gives "TellaNex.Personal.Employee.EmployeeInput".
''' Keep both parts in step when renaming.
''' </summary>
Public Class FormDefine

	''' <summary>
	''' The top-level menu sits directly under "TellaNex", outside every module namespace.
	''' </summary>
	Public Const Menu As String = "TellaNex.Menu"
	
	'人事
    Public Class Personal
		''' <summary>
		''' Solution-level menu for Personal; each system class below has its own Menu one segment
		''' deeper.
		''' </summary>
		Public Const Menu As String = "TellaNex.Personal.Menu"
        Public Class Employ
			''' <summary>
			''' Employ, Employee, Company and Salary each start with Login and Menu, so a caller
			''' choosing a system by class finds both names.
			''' </summary>
			Public Const Login As String = "TellaNex.Personal.Employ.Login"
			Public Const Menu As String = "TellaNex.Personal.Employ.Menu"
			''' <summary>
			''' Each value's last segment is identical to the constant name, so a form class name
			''' and its constant are changed together.
			''' </summary>
			Public Const EntryInput As String = "TellaNex.Personal.Employ.EntryInput"
            Public Const EntryList As String = "TellaNex.Personal.Employ.EntryList"
            Public Const BriefingPreparations As String = "TellaNex.Personal.Employ.BriefingPreparations"
            '「説明者[履歴]
            Public Const ExamineeDutyHistory As String = "TellaNex.Personal.Employ.ExamineeDutyHistory"
            Public Const EmployPreparations As String = "TellaNex.Personal.Employ.EmployPreparations"
            '採用決定通知
            Public Const EmployResultNotice As String = "TellaNex.Personal.Employ.EmployResultNotice"
            Public Const EmployResultInput As String = "TellaNex.Personal.Employ.EmployResultInput"
            Public Const ExamineeList As String = "TellaNex.Personal.Employ.ExamineeList"
            Public Const ExamineeOther As String = "TellaNex.Personal.Employ.ExamineeOther"
            Public Const EmployResultJudgment As String = "TellaNex.Personal.Employ.EmployResultJudgment"
			Public Const EmployInput As String = "TellaNex.Personal.Employ.EmployInput"
        End Class
        Public Class Employee
			Public Const Login As String = "TellaNex.Personal.Employee.Login"
			Public Const Menu As String = "TellaNex.Personal.Employee.Menu"
            ''' <summary>
            ''' Employee module values combine NamespaceDefine.Personal.Employee.Default with the
            ''' constant name, as in EmployeeInput.
            ''' </summary>
            Public Const EmployeeInput As String = "TellaNex.Personal.Employee.EmployeeInput"
            Public Const EmployeeList As String = "TellaNex.Personal.Employee.EmployeeList"
            Public Const DutyHistoryInput As String = "TellaNex.Personal.Employee.DutyHistoryInput"


            Public Const SenctinPostHistoryEdit As String = "TellaNex.Personal.Employee.SenctinPostHistoryEdit"
            Public Const SituationConfirm As String = "TellaNex.Personal.Employee.SituationConfirm"
            Public Const TransferDecision As String = "TellaNex.Personal.Employee.TransferDecision"
            Public Const TransferApplication As String = "TellaNex.Personal.Employee.TransferApplication"
            Public Const SectionApplication As String = "TellaNex.Personal.Employee.SectionApplication"
            ''' <summary>
            ''' SectionEdit also appears under Company; the two values differ only in the Employee
            ''' or Company segment, so always qualify it by class.
            ''' </summary>
            Public Const SectionEdit As String = "TellaNex.Personal.Employee.SectionEdit"
        End Class
        Public Class Company
			Public Const Login As String = "TellaNex.Personal.Company.Login"
			Public Const Menu As String = "TellaNex.Personal.Company.Menu"
			Public Const CompanyInput As String = "TellaNex.Personal.Company.CompanyInput"


            ''' <summary>
            ''' Same final segment as Employee.SectionEdit, but a distinct form name because the
            ''' module segment is Company.
            ''' </summary>
            Public Const SectionEdit As String = "TellaNex.Personal.Company.SectionEdit"
            Public Const PostEdit As String = "TellaNex.Personal.Company.PostEdit"
        End Class
        Public Class Salary
			''' <summary>
			''' Salary defines only Login and Menu.
			''' </summary>
			Public Const Login As String = "TellaNex.Personal.Salary.Login"
			Public Const Menu As String = "TellaNex.Personal.Salary.Menu"
        End Class
	End Class
	
	'会計
	Public Class Account
		''' <summary>
		''' Account and Sales sit directly below TellaNex without the Personal level, matching
		''' NamespaceDefine.Account and NamespaceDefine.Sales.
		''' </summary>
		Public Const Login As String = "TellaNex.Account.Login"
		Public Const Menu As String = "TellaNex.Account.Menu"
	End Class
	
	'販売
	Public Class Sales
		''' <summary>
		''' Sales follows Account's pattern: namespace TellaNex.Sales plus Login or Menu.
		''' </summary>
		Public Const Login As String = "TellaNex.Sales.Login"
		Public Const Menu As String = "TellaNex.Sales.Menu"
	End Class
	
End Class
