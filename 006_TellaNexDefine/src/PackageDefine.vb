''' <summary>
''' Names the package, its solutions and their systems as nested classes, each pairing a ClassName
''' segment with a Japanese display Name. Joining the ClassName values along the nesting with dots
''' reproduces the NamespaceDefine strings; for example, TellaNex, Personal and Employee give
''' TellaNex.Personal.Employee.
''' </summary>
Public Class PackageDefine
	
	'ERPパッケージ
	Public Const ClassName As String = "TellaNex"
	Public Const Name As String = "ERPパッケージ"
	
	'各ソリューション
    Public Class Personal
        ''' <summary>
        ''' Personal alone has a further level of system classes; Account and Sales stop at the
        ''' solution.
        ''' </summary>
        Public Const ClassName As String = "Personal"
        Public Const Name As String = "人事管理ソリューション"

        'システム
        Public Class Employ
			Public Const ClassName As String = "Employ"
			Public Const Name As String = "採用管理システム"
        End Class
        Public Class Employee
			Public Const ClassName As String = "Employee"
			Public Const Name As String = "社員管理システム"
        End Class
        Public Class Company
			Public Const ClassName As String = "Company"
			Public Const Name As String = "会社管理システム"
        End Class
        Public Class Salary
			Public Const ClassName As String = "Salary"
			Public Const Name As String = "給与管理システム"
        End Class

    End Class
	
	Public Class Account
		Public Const ClassName As String = "Account"
		Public Const Name As String = "会計管理ソリューション"
	End Class
	
	Public Class Sales
		Public Const ClassName As String = "Sales"
		Public Const Name As String = "販売管理ソリューション"
	End Class
	
End Class
