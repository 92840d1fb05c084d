''' <summary>
''' Shared fields hold one value per process. g_rootDirDataDirPath is Nothing until assigned.
''' </summary>
Public Class VariableDefine

	'ファイル名
	Public Shared g_rootDirDataDirPath As String		'ファイル名


	'DLL直接起動用フラグ
	Public Shared g_isDebug As Boolean = False

End Class
