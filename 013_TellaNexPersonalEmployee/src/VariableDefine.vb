''' <summary>
''' Every field is Shared and stays Nothing until something assigns it.
''' </summary>
Public Class VariableDefine

	''系统版本
	Public Shared g_productVersion As String
	''应用程序所在的目录
	Public Shared g_systemExeDirPath As String
	''ClientDir.DAT 所在的目录
	Public Shared g_systemDataDirPath As String

End Class
