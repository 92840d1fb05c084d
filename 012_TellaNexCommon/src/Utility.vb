Namespace Utility

    ''' <summary>
    ''' ログイン情報の暗号化・復号(TellaNex.Common.Classes と同じもの)
    ''' </summary>
    Public Class Classes
        ''' <summary>
        ''' Both methods only forward to the same-named methods of TellaNex.Common.Classes, so
        ''' output from one can be read back by the other.
        ''' </summary>
        Public Shared Function EncryptLoginInfo(ByVal loginInfo As TellaNex.Define.StructureDefine.LoginInfoStructure) As String
            Return TellaNex.Common.Classes.EncryptLoginInfo(loginInfo)
        End Function

        Public Shared Function DecryptLoginInfo(ByVal loginInfo As String) As TellaNex.Define.StructureDefine.LoginInfoStructure
            Return TellaNex.Common.Classes.DecryptLoginInfo(loginInfo)
        End Function
    End Class

    Public Class StaticClassLibrary
        '===============================================================================
        '  機能： クラス名からフォームを作成する(ログイン情報と呼出元の画面タイトルを渡す)
        '===============================================================================
        Public Shared Function CreateInstance(ByVal className As String, ByVal loginInfo As String, ByVal formTitle As String) As Object
            ' Searches only assemblies already loaded in the current domain, in the order
            ' GetAssemblies returns them; className must be the full name including namespace. The
            ' first assembly that defines it wins.
            For Each asm As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim formType As Type = asm.GetType(className)
                If formType IsNot Nothing Then
                    ' The found type needs a constructor that accepts two String arguments, login
                    ' info then form title; Activator selects it by those arguments.
                    Return Activator.CreateInstance(formType, loginInfo, formTitle)
                End If
            Next
            ' Thrown with the class name when no loaded assembly defines that type.
            Throw New TypeLoadException(className)
        End Function
    End Class

End Namespace
