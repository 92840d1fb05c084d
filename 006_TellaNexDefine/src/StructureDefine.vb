''' <summary>
''' Holds the logged-in session data as one structure and gives shorter constant names to
''' EnumDefine.LicenseTypes values.
''' </summary>
Public Class StructureDefine

    '---------------------------------------------------------------------------
    ' 機能：ログイン情報
    '---------------------------------------------------------------------------
    Public Structure LoginInfoStructure
        Public SystemID As Decimal
        Public SystemDate As Date
        Public OperatorID As Decimal
        Public OperatorName As String
        Public LoginID As String
        Public Authority As String							' 権限
        ''' <summary>
        ''' A default-initialized structure holds 0 here, which matches no named LicenseTypes
        ''' member, since Error is -1 and Trial is 1.
        ''' </summary>
        Public LicenseType As EnumDefine.LicenseTypes       ' ライセンス種類
        Public Licenser As String                           ' 被ライセンス者
        Public LicenseNo As String                          ' ライセンスNo
        ''' <summary>
        ''' Kept as text, like the licence fields above, rather than as a Date.
        ''' </summary>
        Public TimeLimit As String                          ' 有効期間限
    End Structure

    '---------------------------------------------------------------------------
    ' 機能：ライセンス種類（EnumDefine.LicenseTypes の別名）
    '---------------------------------------------------------------------------
    Public Class LicenseType
        Public Const trial As EnumDefine.LicenseTypes = EnumDefine.LicenseTypes.Trial
        ''' <summary>
        ''' normal maps to Regular and invalid to Error; the other three use the member's own name
        ''' in lowercase.
        ''' </summary>
        Public Const normal As EnumDefine.LicenseTypes = EnumDefine.LicenseTypes.Regular
        Public Const monitor As EnumDefine.LicenseTypes = EnumDefine.LicenseTypes.Monitor
        Public Const free As EnumDefine.LicenseTypes = EnumDefine.LicenseTypes.Free
        Public Const invalid As EnumDefine.LicenseTypes = EnumDefine.LicenseTypes.Error
    End Class

End Class
