''' <summary>
''' Collects the program's enumerations as nested types: license kinds, login and certification
''' results, classification codes, yes/no flags, and range enums whose 最小値 and 最大値 members give
''' bounds. Several enums give one value a second name, so different names can compare equal.
''' EmployeeBeginWorkClass takes its values from BeginWorkHistoryClass.
''' </summary>
Public Class EnumDefine

    '##########################################################################
    ' 機能：ライセンス種類
    ' 備考：-1 ＝ データエラー
    '##########################################################################
    Public Enum LicenseTypes
        [Error] = -1
        ' 別名。Enum.ToString は値順に並べた名前を二分探索で選ぶので、ToString が Trial と
        ' Registered（ライセンスファイルの要素名・キー）を返すようにこの並びにしてある
        TrialVersion = Trial
        Trial = 1
        Regular = 2
        ''' <summary>
        ''' Monitor, Registered and MonitorVersion all equal 3, so parsing any of those names yields
        ''' the same value.
        ''' </summary>
        Monitor = 3
        Registered = Monitor    ' モニター版
        MonitorVersion = Monitor
        Free = 4
        FreeVersion = Free
    End Enum

    'ログイン
    Public Enum LoginState
        ログイン成功 = 0
        操作者未登録 = 1
        パスワード不正 = 2
        権限なし = 3
    End Enum

	'認証
	Public Enum CertifyState
		認証成功 = 0
		認証失敗_不整合00 = 1
		認証失敗_不整合01 = 2
		認証失敗_不整合02 = 3
		認証失敗_不整合03 = 4
		''' <summary>
		''' English aliases share values with the Japanese members: OkCertify is 0, Update is 1 and
		''' IllegalOtherApp is 4, so either spelling compares equal.
		''' </summary>
		OkCertify = 認証成功
		Update = 認証失敗_不整合00
		IllegalCertify = 認証失敗_不整合01
		IllegalSystem = 認証失敗_不整合02
		IllegalOtherApp = 認証失敗_不整合03
	End Enum


    Public Enum NoticeClass
        郵送 = 1
        電話 = 2
        メール = 3
    End Enum

    Public Enum NewGraduateClass
        新卒 = 1
        中途 = 2
    End Enum
    Public Enum EntryClass
        電話 = 1
        メール = 2
        Ｗｅｂ = 3
        紹介 = 4
    End Enum

    Public Enum GraduateClass
        入学 = 1
        卒業 = 2
        卒業見込み = 3
        中退 = 4
    End Enum

    Public Enum CampanyHistoryClass
        入社 = 1
        退職 = 2
    End Enum

    Public Enum BeginWorkHistoryClass
        入社 = 1
        退職 = 2
        解雇 = 3
        休職_開始 = 4
        休職_終了 = 5
    End Enum

    ' 勤務歴の取得区分（BeginWorkHistoryClass の値）
    Public Enum EmployeeBeginWorkClass
        ''' <summary>
        ''' Values are taken from BeginWorkHistoryClass, so casting between the two enums keeps 入社
        ''' 1, 退職 2 and 解雇 3; the leave entries 4 and 5 have no name here.
        ''' </summary>
        EntranceDecisionDate = BeginWorkHistoryClass.入社
        Retirei = BeginWorkHistoryClass.退職
        Retireri = BeginWorkHistoryClass.解雇
    End Enum

    Public Enum TransferDecisionClass
        決定 = 1
        見送り = 2
        破棄 = 3
    End Enum

    Public Enum AddressClass
        現住所 = 1
        連絡先 = 2
        既 = 現住所
    End Enum

    Public Enum SexClass
        男 = 1
        女 = 2
    End Enum

    <Flags()> _
    Public Enum AttendCheck
        欠席 = 0
        出席 = 1
    End Enum

    <Flags()> _
    Public Enum PassCheck
        不合格 = 0
        合格 = 1
        ' 合否一覧の印字名（"Pass"/"NoPass"）。Flags の ToString は 0 の別名を
        ' 他の名前に連ねてしまうので、別の値にする
        Pass = 2
        ''' <summary>
        ''' Pass and NoPass occupy bits apart from 合格, so 合格 Or Pass is 3 and its ToString lists
        ''' both names.
        ''' </summary>
        NoPass = 4
    End Enum
    <Flags()> _
    Public Enum MarriedCheck
        無 = 0
        有 = 1
    End Enum

    <Flags()> _
    Public Enum EmployCheck
        不採用 = 0
        採用 = 1
        済 = 採用
    End Enum
    <Flags()> _
    Public Enum LateCheck
        無 = 0
        有 = 1
    End Enum
    <Flags()> _
    Public Enum DependentCheck
        無 = 0
        有 = 1
    End Enum
    <Flags()> _
    Public Enum OutCheck
        無 = 0
        有 = 1
    End Enum

    Public Enum ApplicantNoRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    Public Enum BriefingIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum
    Public Enum ExamineeNoRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    Public Enum TransferApplicationIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    Public Enum TestIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum


    Public Enum EmployTestIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum


    Public Enum EmployeeIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    Public Enum PostIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum


    Public Enum SectionIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum


    Public Enum OreratorIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    Public Enum QualificationIDRange As Long
        最小値 = 1
        最大値 = 9999999999
    End Enum

    ''' <summary>
    ''' Bounds are character codes from Asc, 48 for '0' and 90 for 'Z', so the range also covers the
    ''' seven symbols between '9' and 'A'.
    ''' </summary>
    Public Enum EmployeeNoRange As Integer
        最小値 = Asc("0"c)
        最大値 = Asc("Z"c)
    End Enum
End Class
