''' <summary>
''' Root namespace strings for each module. Each value is "TellaNex." followed by the path of nested
''' class names, so Personal.Employee gives "TellaNex.Personal.Employee".
''' </summary>
Public Class NamespaceDefine

	'ビジネスレイヤー
	Public Const Business As String = "TellaNex.Business"

	Public Class Personal
		Public Const [Default] As String = "TellaNex.Personal"
		Public Class Employ
			Public Const [Default] As String = "TellaNex.Personal.Employ"
		End Class
		Public Class Employee
			Public Const [Default] As String = "TellaNex.Personal.Employee"
		End Class
		Public Class Company
			Public Const [Default] As String = "TellaNex.Personal.Company"
		End Class
		Public Class Salary
			Public Const [Default] As String = "TellaNex.Personal.Salary"
		End Class
	End Class
	Public Class Account
		Public Const [Default] As String = "TellaNex.Account"
	End Class
	Public Class Sales
		Public Const [Default] As String = "TellaNex.Sales"
	End Class
	
End Class
