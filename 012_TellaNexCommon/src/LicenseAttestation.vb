Option Explicit On
Option Strict On

Imports Smart.Common
Imports TellaNex.Define
Imports TellaNex.Define.EnumDefine

''' <summary>
''' ライセンス認証クラス
''' </summary>
''' <remarks></remarks>
Public Class LicenseAttestation
    ''' <summary>ユーザー入力情報を格納する構造体</summary>
    ''' <remarks></remarks>
    Private Structure UserInfo
        ''' <summary>
        ''' Copied from the constructor's solutionName argument. The license file path is built from
        ''' that argument directly, not read back from this field.
        ''' </summary>
        Public SolutinoName As String
        Public SystemName As String
        ''' <summary>
        ''' Running application version. CheckLicenseCertify compares it with the file's
        ''' ApplicationVersion, and an accepted Update writes it back into the row.
        ''' </summary>
        Public AppVersion As Integer
        ''' <summary>
        ''' Must equal the file's UserName exactly (ordinal, case-sensitive String.Equals) for
        ''' OkCertify; a mismatch yields IllegalCertify.
        ''' </summary>
        Public UserName As String
        ''' <summary>
        ''' Must equal the file's UserTel exactly; a mismatch, with the name matching, yields
        ''' IllegalSystem.
        ''' </summary>
        Public UserTel As String
    End Structure

#Region "内部で使用する用語"
    ''' <summary>
    ''' ライセンス（正規品）データテーブル列名
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RegularVersionColumn
        ''' <summary>
        ''' Member names double as XML child element names and DataTable column names. Enum.GetNames
        ''' returns them in declaration order, which is the order the read and write loops walk.
        ''' MakeLicenseKey concatenates fields in its own, different order.
        ''' </summary>
        LicenseNo
        UserID
        UserName
        UserTel
        LicenseEntryFrom
        LicenseEntryTo
        LicenseFrom
        LicenseTo
        ApplicationVersion
        ApplicationName
        ''' <summary>
        ''' Holds the digest produced by MakeLicenseKey. LicenseKey itself is not part of that
        ''' digest, so the stored value can be compared with a freshly computed one; LicenseKey2 is
        ''' one of the digest inputs.
        ''' </summary>
        LicenseKey
        LicenseKey2
    End Enum
    ''' <summary>
    ''' ライセンス（試用版）データテーブル列名
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TrialVersionColumn
        ''' <summary>
        ''' Stored as "yyyy/MM/dd" text and parsed with CDate, unlike the regular-license dates,
        ''' which use "yyyyMMdd" and ParseExact.
        ''' </summary>
        StartDate
        ''' <summary>
        ''' Launch counter. The DataTable stores it as text, and CheckTrialFile converts it with
        ''' CInt.
        ''' </summary>
        StartingFrequency
    End Enum
    ''' <summary>
    ''' Years added to the registration month by EntryLicense for a Regular license.
    ''' </summary>
    Private Const RegularLicenseYear As Integer = 2
    ''' <summary>
    ''' Months added to the registration month by EntryLicense for a Registered license.
    ''' </summary>
    Private Const MonitorLicenseMonth As Integer = 3
    ''' <summary>
    ''' CheckTrialFile allows use while lapsed days are at most this value, so day 20 still passes
    ''' and day 21 fails.
    ''' </summary>
    Public Const LimitTrialDays As Integer = 20
    ''' <summary>
    ''' Compared with the count read from the file before this launch is added, so a stored count of
    ''' 100 still passes and is saved as 101.
    ''' </summary>
    Public Const LimitTrialStartFrequency As Integer = 100
#End Region

#Region "変数"
    ''' <summary>
    ''' Caller-supplied identity that every certification check compares against.
    ''' </summary>
    Private m_userInfo As UserInfo
    ''' <summary>
    ''' The single row loaded by the most recent ReadLicenseFile; every property and check reads
    ''' from it. Its columns depend on the license type, and indexing a DataRow by a missing column
    ''' name throws. For that reason the properties test m_licenseType before reading Regular-only
    ''' columns.
    ''' </summary>
    Private m_licenseColumn As DataRow
    ''' <summary>
    ''' Plaintext scratch file shared by ReadLicenseFile, WriteLicenseFile and MakeTrialFile.
    ''' GetTempPath ends with a separator, so systemName "Abc" gives "&lt;temp&gt;liceAbc.xml".
    ''' </summary>
    Private m_licensetempPath As String
    ''' <summary>
    ''' Encrypted license file, laid out as &lt;root data
    ''' dir&gt;&lt;solutionName&gt;\&lt;systemName&gt;\license.xml.
    ''' </summary>
    Private m_licenseFilePath As String
    ''' <summary>
    ''' Days since the trial StartDate. CheckTrialFile sets it, and MakeTrialFile resets it to 0.
    ''' </summary>
    Private m_lapsedDays As Long
    ''' <summary>
    ''' Trial launch count. CheckTrialFile reads and increments it; MakeTrialFile resets it to 1 to
    ''' match the new file.
    ''' </summary>
    Private m_startFrequency As Integer
    ''' <summary>ソフトウェアからライセンスが設定されているかどうかを判断するためのフラグ</summary>
    Private m_licenseType As EnumDefine.LicenseTypes
    ''' <summary>
    ''' Holds error codes 10001 to 10005, set just before a LicenseException is thrown. Outside the
    ''' Error state it is hidden by ErrorNo.
    ''' </summary>
    Private m_errorNo As Integer
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' ライセンスコンストラクタ
    ''' </summary>
    ''' <param name="solutionName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal solutionName As String, ByVal systemName As String, ByVal appVersion As Integer, ByVal userName As String, ByVal userTel As String)
        ' Only the path fields depend on the arguments. The user fields are compared later, never
        ' validated here.
        m_userInfo.SolutinoName = solutionName '全ソフト共通の値
        m_userInfo.SystemName = systemName
        m_userInfo.AppVersion = appVersion
        m_userInfo.UserName = userName
        m_userInfo.UserTel = userTel
        ' No separator is inserted before "lice", because GetTempPath already ends with one.
        m_licensetempPath = String.Format("{0}lice{1}.xml", System.IO.Path.GetTempPath(), systemName)
        ' No separator is inserted after g_rootDirDataDirPath, so that value must end with one for
        ' the path to land inside the root data folder.
        m_licenseFilePath = String.Format("{0}{1}\{2}\{3}", VariableDefine.g_rootDirDataDirPath, solutionName, systemName, "license.xml")
    End Sub
    ''' <summary>
    ''' Leaves both paths and the user info unset, so only SetLicenseFree and the properties make
    ''' sense on an instance built this way.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ライセンス種類を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LicenseType() As EnumDefine.LicenseTypes
        Get
            ' Free after SetLicenseFree; Trial, Regular or Registered after CheckLicenseFile;
            ' Error after any failure in EntryLicense or CheckLicenseFile.
            Return m_licenseType
        End Get
    End Property
    ''' <summary>試用期間制限日数を戻します</summary>
    Public ReadOnly Property LimitDays() As Integer
        Get
            Return LimitTrialDays
        End Get
    End Property
    ''' <summary>試用起動制限回数を戻します</summary>
    Public ReadOnly Property LimitStartFrequency() As Integer
        Get
            Return LimitTrialStartFrequency
        End Get
    End Property
    ''' <summary>試用期間経過日数を取得します</summary>
    Public ReadOnly Property TrialLapsedDays() As Long
        Get
            ' Returns the counter only in the Trial state. CheckTrialFile relies on that state
            ' already being set when it reads this property.
            If m_licenseType = EnumDefine.LicenseTypes.Trial Then
                Return m_lapsedDays
            End If
            Return 0
        End Get
    End Property
    ''' <summary>試用起動回数を取得します</summary>
    Public ReadOnly Property TrialStartFrequency() As Integer
        Get
            If m_licenseType = EnumDefine.LicenseTypes.Trial Then
                Return m_startFrequency
            End If
            Return 0
        End Get
    End Property
    ''' <summary>ライセンス有効期限を取得します</summary>
    Public ReadOnly Property LicenseValidityTo() As String
        Get
            If m_licenseType = EnumDefine.LicenseTypes.Regular OrElse m_licenseType = EnumDefine.LicenseTypes.Registered Then
                ' LicenseTo is stored as eight digits in yyyyMMdd form, as written by
                ' EntryLicense. It is reformatted here to yyyy/MM/dd for display.
                Dim str As String = m_licenseColumn(RegularVersionColumn.LicenseTo.ToString()).ToString
                Return DateTime.ParseExact(str, "yyyyMMdd", Nothing).ToString("yyyy/MM/dd")
            End If
            Return String.Empty
        End Get
    End Property
    ''' <summary>ライセンスの登録者を取得します</summary>
    Public ReadOnly Property UserName() As String
        Get
            If m_licenseType = EnumDefine.LicenseTypes.Regular OrElse m_licenseType = EnumDefine.LicenseTypes.Registered Then
                ' The value comes from the file row, not from the name given to the constructor;
                ' certification guarantees the two match.
                Return m_licenseColumn(RegularVersionColumn.UserName.ToString()).ToString
            End If
            Return String.Empty
        End Get
    End Property
    ''' <summary>ライセンス番号を取得します</summary>
    Public ReadOnly Property LicenseNo() As String
        Get
            ' Error is included so the number of the license last read can still be shown after a
            ' failed check.
            If m_licenseType = EnumDefine.LicenseTypes.Regular OrElse m_licenseType = EnumDefine.LicenseTypes.Registered OrElse m_licenseType = EnumDefine.LicenseTypes.Error Then
                Return m_licenseColumn(RegularVersionColumn.LicenseNo.ToString()).ToString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ErrorNo() As Integer
        Get
            ' Returns -1 in every other state, so a code left over from an earlier failure is not
            ' reported once the state changes.
            If m_licenseType = EnumDefine.LicenseTypes.Error Then
                Return m_errorNo
            Else
                Return -1
            End If
        End Get
    End Property
#End Region

#Region "public関数"
    ''' <summary>
    ''' 初回起動時で、かつライセンスファイルが存在していない場合に使用してください
    ''' </summary>
    Public Sub SetLicenseFree()
        ' Changes only the state. No file is written and the row is left as is, so the row-backed
        ' properties return empty strings.
        m_licenseType = EnumDefine.LicenseTypes.Free
    End Sub
    ''' <summary>
    ''' 新規に取り込んだライセンスファイルをチェック、登録する処理を行います
    ''' </summary>
    ''' <param name="importFilePath"></param>
    ''' <remarks></remarks>
    Public Sub EntryLicense(ByVal importFilePath As String, ByVal key As String)
        Try
            ' The type is decided by which key decrypts the file, and the file's contents are
            ' loaded into m_licenseColumn as a side effect.
            Dim registType As LicenseTypes = ReadLicenseFile(importFilePath, key)
            Dim msg As String
            ' A Trial file skips every check below and is simply moved into place.
            If registType = LicenseTypes.Regular OrElse registType = LicenseTypes.Registered Then
                Select Case CheckLicenseCertify()
                    Case CertifyState.OkCertify
                    Case CertifyState.Update
                        ' Raises the stored version to the running one. WriteLicenseFile later
                        ' recomputes LicenseKey from the row, which includes this version, so the
                        ' next CheckLicenseCertify returns OkCertify.
                        m_licenseColumn(RegularVersionColumn.ApplicationVersion.ToString()) = m_userInfo.AppVersion
                    Case CertifyState.IllegalCertify
                        m_errorNo = 10001
                        msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_licenseColumn(RegularVersionColumn.LicenseNo.ToString()))
                        Throw New Exceptions.LicenseException(msg)
                    Case CertifyState.IllegalSystem
                        m_errorNo = 10002
                        msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_licenseColumn(RegularVersionColumn.LicenseNo.ToString()))
                        Throw New Exceptions.LicenseException(msg)

                End Select
                Dim entryTo As Date
                ' Days from now to LicenseEntryTo, clamped to 0. DateDiff counts day boundaries,
                ' so on the LicenseEntryTo day itself the result is 0 and registration is refused;
                ' it must happen before that day.
                Dim licenseExpDate As Long = GetRegularEntryRemainderdays()
                If 0 < licenseExpDate Then
                    Dim licenseFrom As Date = Now()
                    ' ライセンスの有効期限取得
                    If registType = LicenseTypes.Regular Then
                        ' Day 0 in DateSerial means the last day of the previous month, so this
                        ' gives the last day of the current month two years on. Registering in
                        ' month 12 gives DateSerial(y+2, 13, 0), which rolls over to the last day
                        ' of month 12.
                        entryTo = DateSerial(licenseFrom.Year + RegularLicenseYear, licenseFrom.Month + 1, 0)
                    Else
                        ' The month is advanced by three plus one with day 0, giving the last day
                        ' of the month three months later. Registering in month 11 gives
                        ' DateSerial(y, 15, 0), the last day of February of the next year.
                        entryTo = DateSerial(licenseFrom.Year, licenseFrom.Month + MonitorLicenseMonth + 1, 0)
                    End If

                    ' Both dates are written as yyyyMMdd, the format that LicenseValidityTo and
                    ' GetRegularRemainderdays parse.
                    m_licenseColumn(RegularVersionColumn.LicenseFrom.ToString()) = licenseFrom.ToString("yyyyMMdd")
                    m_licenseColumn(RegularVersionColumn.LicenseTo.ToString()) = entryTo.ToString("yyyyMMdd")

                    ' Re-encrypts the import file in place with a freshly computed LicenseKey.
                    ' This is needed because LicenseFrom and LicenseTo are digest inputs and have
                    ' just changed.
                    WriteLicenseFile(importFilePath, registType, key)

                Else
                    msg = String.Format("ライセンス登録期限が終了しています{0}お手数ですが、再度ライセンス発行を行ってください", vbCrLf)
                    Throw New Exceptions.LicenseException(msg)
                End If
            End If
            ' File.Move throws when the destination already exists, so any previous license file
            ' is removed first.
            If System.IO.File.Exists(m_licenseFilePath) Then
                System.IO.File.Delete(m_licenseFilePath)
            End If
            ' The import file is moved, not copied, so it no longer exists at its original path
            ' afterwards.
            System.IO.File.Move(importFilePath, m_licenseFilePath)
        Catch ex As Exception
            ' Any failure, including a decryption or XML error inside ReadLicenseFile, leaves the
            ' Error state and rethrows the original exception unchanged.
            m_licenseType = LicenseTypes.Error
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ライセンスデータチェック処理を行います
    ''' </summary>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Public Sub CheckLicenseFile(ByVal key As String, ByVal isCountUp As Boolean)
        Dim msg As String
        Try
            ' With no license file present, a fresh trial is created instead of reporting an
            ' error.
            If System.IO.File.Exists(m_licenseFilePath) Then
                ' The state is set before the type-specific checks because CheckTrialFile and
                ' CheckRegularFile both read m_licenseType.
                m_licenseType = ReadLicenseFile(m_licenseFilePath, key)
                Select Case m_licenseType
                    Case LicenseTypes.Regular
                        ' A False result means CheckRegularFile has already switched the instance
                        ' to a new trial, so nothing more is done.
                        If CheckRegularFile(key) = False Then
                            Exit Sub
                        End If
                    Case LicenseTypes.Trial
                        ' Passes the same enum-name key that MakeTrialFile encrypts the trial file
                        ' with and ReadLicenseFile first tries.
                        If CheckTrialFile(LicenseTypes.Trial.ToString, isCountUp) = False Then
                            m_errorNo = 10005
                            msg = String.Format("試用期間が終了しています{0}引き続き使用する場合は、ライセンスを購入してください", vbCrLf)
                            Throw New Exceptions.LicenseException(msg)
                        End If
                    Case LicenseTypes.Registered
                        ' The result is ignored because CheckRegularFile either accepts the
                        ' license, converts it to a trial, or throws.
                        CheckRegularFile(key)
                End Select
            Else
                ' Starts the trial at 0 lapsed days and 1 launch without calling CheckTrialFile.
                MakeTrialFile()
                m_licenseType = LicenseTypes.Trial
            End If
        Catch lex As Exceptions.LicenseException
            m_licenseType = LicenseTypes.Error
            Throw
        Catch ex As Exception
            m_licenseType = LicenseTypes.Error
            m_errorNo = 10004
            msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_errorNo)
            Throw New Exceptions.LicenseException(msg)
        End Try
    End Sub
#End Region

#Region "private 関数"
    ''' <summary>
    ''' 通常版ライセンスのチェックを行います
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckRegularFile(ByVal key As String) As Boolean
        ' Becomes True only on paths that accept the current license without switching to trial.
        Dim validityCertify As Boolean = False
        Dim msg As String
        Try
            Select Case CheckLicenseCertify()
                Case CertifyState.OkCertify
                    ' A Registered (monitor) license also needs an unexpired LicenseTo; a Regular
                    ' license that certifies OkCertify is accepted without an expiry check.
                    If m_licenseType = LicenseTypes.Registered Then
                        ' モニター版の場合
                        Dim licenseExpDate As Long = GetRegularRemainderdays()
                        If 0 < licenseExpDate Then
                            validityCertify = True
                        Else
                            msg = String.Format("モニター版ライセンスの有効期限が終了しているため使用できません{0}新規にライセンスを購入してください{0}{0}※試用版のライセンスに切り替えます" _
                                , vbCrLf)
                            ' Shows a modal Windows Forms dialog, so the check blocks until the
                            ' user dismisses it.
                            System.Windows.Forms.MessageBox.Show(msg, "ライセンス認証", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                            validityCertify = False
                            ' Overwrites the license file with a new trial file, so the expired
                            ' license is removed and the trial counters restart.
                            MakeTrialFile()
                            Me.m_licenseType = LicenseTypes.Trial
                        End If
                    Else
                        validityCertify = True
                    End If
                Case CertifyState.Update
                    ' A newer application version is accepted only while the license term is still
                    ' running.
                    Dim remainderDate As Long = GetRegularRemainderdays()
                    If 0 < remainderDate Then
                        m_licenseColumn(RegularVersionColumn.ApplicationVersion.ToString()) = m_userInfo.AppVersion
                        ' Rewrites the stored file with the raised version and a recomputed
                        ' LicenseKey, so later starts certify OkCertify.
                        WriteLicenseFile(m_licenseFilePath, LicenseTypes.Regular, key)
                        validityCertify = True
                    Else
                        msg = String.Format("ライセンス有効期限が終了しているため、このバージョンは使用できません{0}新規にライセンスを購入してください{0}{0}※試用版のライセンスに切り替えます" _
                            , vbCrLf)
                        System.Windows.Forms.MessageBox.Show(msg, "ライセンス認証", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                        validityCertify = False
                        MakeTrialFile()
                        Me.m_licenseType = LicenseTypes.Trial
                    End If
                ' Raised when the key is valid but the registered user name differs.
                Case CertifyState.IllegalCertify
                    m_errorNo = 10001
                    msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_errorNo)
                    Throw New Exceptions.LicenseException(msg)
                ' Raised when the key and user name are valid but the phone number differs.
                Case CertifyState.IllegalSystem
                    m_errorNo = 10002
                    msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_errorNo)
                    Throw New Exceptions.LicenseException(msg)
                ' Raised when the stored LicenseKey does not match the one recomputed from the
                ' row, meaning some digest field was altered.
                Case CertifyState.IllegalOtherApp
                    m_errorNo = 10003
                    msg = String.Format("ライセンスの認証に失敗しました{0}ライセンス発行元にお問い合わせください{0}(ErrorCode:{1})" _
                                      , vbCrLf _
                                      , m_errorNo)
                    Throw New Exceptions.LicenseException(msg)
            End Select
            ' Reached only by the OkCertify and Update paths; every illegal state has already
            ' thrown.
            Return validityCertify
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 試用版ライセンスのチェックを行います
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckTrialFile(ByVal key As String, ByVal isCountUp As Boolean) As Boolean
        ' Stays False when either limit has been passed.
        Dim remCn As Boolean = False
        Try
            ' Fills an empty StartDate with today, and the rewrite below persists it.
            If m_licenseColumn(TrialVersionColumn.StartDate.ToString()).ToString.Equals(String.Empty) Then
                m_licenseColumn(TrialVersionColumn.StartDate.ToString()) = Now.ToString("yyyy/MM/dd")
            End If
            ' DateDiff counts day boundaries crossed, so every launch on the start day reports 0
            ' days.
            m_lapsedDays = DateDiff(DateInterval.Day, CDate(m_licenseColumn(TrialVersionColumn.StartDate.ToString())), Now)
            m_startFrequency = CInt(m_licenseColumn(TrialVersionColumn.StartingFrequency.ToString()))


            ' Uses the properties, which return the fields only because m_licenseType is already
            ' Trial here. In any other state both would read 0 and pass.
            If Me.TrialLapsedDays <= LimitTrialDays AndAlso Me.TrialStartFrequency <= LimitTrialStartFrequency Then

                ' With isCountUp False the limits are rechecked without spending a launch.
                If isCountUp Then
                    m_startFrequency = m_startFrequency + 1
                    m_licenseColumn(TrialVersionColumn.StartingFrequency.ToString()) = m_startFrequency
                End If

                ' Rewrites the file even when the count is unchanged, which also saves a StartDate
                ' filled in above.
                WriteLicenseFile(m_licenseFilePath, LicenseTypes.Trial, key)
                remCn = True
            Else
                remCn = False
            End If
        Catch ex As Exception
            Throw
        End Try
        Return remCn
    End Function
    ''' <summary>
    ''' ライセンスの認証を行います
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckLicenseCertify() As CertifyState
        Dim certifyState As CertifyState
        Dim key As String
        Try
            ' Recomputes the digest from the row's current fields for comparison with the stored
            ' LicenseKey.
            key = MakeLicenseKey()
            ' ライセンス認証チェック処理
            ' ライセンスキーチェック
            If m_licenseColumn(RegularVersionColumn.LicenseKey.ToString()).ToString = key Then
                ' Version is tested before identity. A running version above the stored one
                ' returns Update without comparing name or phone, while a lower or equal version
                ' requires both to match.
                If m_userInfo.AppVersion <= CInt(m_licenseColumn(RegularVersionColumn.ApplicationVersion.ToString())) AndAlso _
                    m_licenseColumn(RegularVersionColumn.UserName.ToString()).ToString.Equals(m_userInfo.UserName) AndAlso _
                    m_licenseColumn(RegularVersionColumn.UserTel.ToString()).ToString.Equals(m_userInfo.UserTel) Then
                    ' ライセンス認証許可
                    certifyState = CertifyState.OkCertify
                ElseIf CInt(m_licenseColumn(RegularVersionColumn.ApplicationVersion.ToString())) < m_userInfo.AppVersion Then
                    ' ライセンス認証更新
                    certifyState = CertifyState.Update
                ElseIf Not m_licenseColumn(RegularVersionColumn.UserName.ToString()).ToString.Equals(m_userInfo.UserName) Then
                    ' ライセンス認証拒否（登録ユーザー名が異なる） 
                    certifyState = CertifyState.IllegalCertify
                ElseIf Not m_licenseColumn(RegularVersionColumn.UserTel.ToString()).ToString.Equals(m_userInfo.UserTel) Then
                    ' ライセンス認証拒否（登録電話番号が異なる） 
                    certifyState = CertifyState.IllegalSystem
                End If
            Else
                ' ライセンス認証拒否（ライセンスキーが誤りないし改ざん） 
                certifyState = CertifyState.IllegalOtherApp
            End If
            ' Every combination reaches one branch. If the first test fails with the version not
            ' newer, then the name or the phone must differ.
            Return certifyState
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' ライセンスファイルを読み込み、データテーブルにライセンス情報を登録します
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadLicenseFile(ByVal filePath As String, ByVal key As String) As LicenseTypes

        Dim xlmNodeNameList As String() = Nothing
        Dim crypto As Smart.Common.Crypto.CryptoFile
        Dim dt As DataTable = Nothing
        Dim licenseType As LicenseTypes
        Dim xmlDoc As New System.Xml.XmlDocument()
        Dim xmlNode As System.Xml.XmlNode
        Try

            Try

                crypto = New Smart.Common.Crypto.CryptoFile
                ' The first attempt uses the fixed trial key. If decryption or loading throws, the
                ' second attempt below runs with the caller's key.
                crypto.DecryptFile(filePath, m_licensetempPath, Smart.Common.Crypto.CryptoType.AES128, LicenseTypes.Trial.ToString, False)
                licenseType = LicenseTypes.Trial
                xmlDoc.Load(m_licensetempPath)
                xmlNode = xmlDoc(licenseType.ToString())

            Catch ex As Exception
                Try
                    crypto = New Smart.Common.Crypto.CryptoFile
                    ' The caller's key decrypts Regular and Registered files. The root element
                    ' name decides between the two types.
                    crypto.DecryptFile(filePath, m_licensetempPath, Smart.Common.Crypto.CryptoType.AES128, key, False)
                    licenseType = LicenseTypes.Regular
                    xmlDoc.Load(m_licensetempPath)
                    xmlNode = xmlDoc(licenseType.ToString())

                    If xmlNode Is Nothing Then
                        ' Falls back to a Registered root when no Regular root element exists.
                        licenseType = LicenseTypes.Registered
                        xmlDoc.Load(m_licensetempPath)
                        xmlNode = xmlDoc(licenseType.ToString())

                    End If
                Catch ex2 As Exception
                    ' When both keys fail, the second exception propagates to the caller.
                    Throw
                End Try
            End Try

            Select Case licenseType
                Case LicenseTypes.Regular, LicenseTypes.Registered
                    ' Picks which element names to read, matching the columns MakeDataTable
                    ' creates for the same type.
                    xlmNodeNameList = System.Enum.GetNames(GetType(RegularVersionColumn))
                Case LicenseTypes.Trial
                    xlmNodeNameList = System.Enum.GetNames(GetType(TrialVersionColumn))
            End Select


            dt = MakeDataTable(licenseType)
            ' The row becomes the instance's shared license data for every later check and
            ' property.
            m_licenseColumn = dt.NewRow
            For Each colName As String In xlmNodeNameList
                ' XmlNode's name indexer returns Nothing for a missing child, so a file lacking
                ' any expected element throws here.
                m_licenseColumn(colName) = xmlNode(colName).InnerText
            Next
            dt.Rows.Add(m_licenseColumn)
            Return licenseType
        Catch ex As Exception
            Throw
        Finally
            ' Runs on success and on failure, so the decrypted plaintext does not stay in the temp
            ' folder after a read.
            If System.IO.File.Exists(m_licensetempPath) Then
                System.IO.File.Delete(m_licensetempPath)
            End If
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            crypto = Nothing
            xmlDoc = Nothing
            xmlNode = Nothing
            licenseType = Nothing
            xlmNodeNameList = Nothing
        End Try
    End Function
    Private Sub WriteLicenseFile(ByVal filePath As String, ByVal licenseType As EnumDefine.LicenseTypes, ByVal key As String)
        Dim crypto As Smart.Common.Crypto.CryptoFile
        Dim xmlDoc As New System.Xml.XmlDocument()
        Dim xmlElement As System.Xml.XmlElement
        Dim xlmNodeNameList As String() = Nothing
        Try
            crypto = New Smart.Common.Crypto.CryptoFile
            ' Decrypts the existing file to reuse its XML layout, so filePath must already hold a
            ' file encrypted with this key.
            crypto.DecryptFile(filePath, m_licensetempPath, Smart.Common.Crypto.CryptoType.AES128, key, True)


            Select Case licenseType
                Case LicenseTypes.Regular, LicenseTypes.Registered
                    ' Regenerates the digest from the current row, keeping LicenseKey consistent
                    ' with any fields just changed.
                    m_licenseColumn(RegularVersionColumn.LicenseKey.ToString()) = MakeLicenseKey()
                    xlmNodeNameList = System.Enum.GetNames(GetType(RegularVersionColumn))
                Case LicenseTypes.Trial
                    xlmNodeNameList = System.Enum.GetNames(GetType(TrialVersionColumn))
            End Select
            xmlDoc.Load(m_licensetempPath)
            ' Only existing elements under the root named by licenseType are updated; no elements
            ' are created.
            xmlElement = xmlDoc(licenseType.ToString())
            For Each colName As String In xlmNodeNameList
                xmlElement(colName).InnerText = m_licenseColumn(colName).ToString()
            Next

            xmlDoc.Save(m_licensetempPath)


            crypto = New Smart.Common.Crypto.CryptoFile
            ' Encrypts the edited plaintext back over filePath with the same key used to decrypt
            ' it.
            crypto.EncryptFile(m_licensetempPath, filePath, Smart.Common.Crypto.CryptoType.AES128, key, True)
        Catch ex As Exception
            Throw
        Finally
            crypto = Nothing
            xmlDoc = Nothing
            xmlElement = Nothing
            xlmNodeNameList = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Whole days from now until LicenseTo, clamped to 0. A LicenseTo of tomorrow gives 1, and
    ''' today or any past day gives 0, which callers treat as expired.
    ''' </summary>
    Private Function GetRegularRemainderdays() As Long
        Dim remainderdays As Long = 0
        Try
            Dim licenseExp As String = m_licenseColumn(RegularVersionColumn.LicenseTo.ToString()).ToString()
            Dim licenseExpDate As Date = DateTime.ParseExact(licenseExp, "yyyyMMdd", Nothing)
            remainderdays = DateDiff(DateInterval.Day, Now, licenseExpDate)
            If remainderdays < 0 Then
                remainderdays = 0
            End If
            Return remainderdays
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The same calculation applied to LicenseEntryTo, the registration deadline. Only EntryLicense
    ''' uses it.
    ''' </summary>
    Private Function GetRegularEntryRemainderdays() As Long
        Dim remainderdays As Long
        Try
            Dim licenseEntryTo As String = m_licenseColumn(RegularVersionColumn.LicenseEntryTo.ToString()).ToString()
            Dim licenseEntryToDate As Date = DateTime.ParseExact(licenseEntryTo, "yyyyMMdd", Nothing)
            remainderdays = DateDiff(DateInterval.Day, Now, licenseEntryToDate)
            If remainderdays < 0 Then
                remainderdays = 0
            End If
            Return remainderdays
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds the SHA1 digest that binds a license to its fields. Adding, removing or reordering
    ''' inputs changes the digest, so every existing license file would then fail certification.
    ''' </summary>
    Private Function MakeLicenseKey() As String
        Dim cryptoString As Smart.Common.Crypto.CryptoString
        Dim sb As Text.StringBuilder
        Try
            cryptoString = New Smart.Common.Crypto.CryptoString
            sb = New Text.StringBuilder

            With m_licenseColumn
                ' Append(Object) appends each value's text, so numeric columns contribute their
                ' string form.
                sb.Append(.Item(RegularVersionColumn.LicenseNo.ToString()))
                sb.Append(.Item(RegularVersionColumn.UserName.ToString()))
                ' Slashes are stripped from dates, so "yyyy/MM/dd" and "yyyyMMdd" forms of the
                ' same date give the same digest.
                sb.Append(.Item(RegularVersionColumn.LicenseEntryFrom.ToString()).ToString.Replace("/", String.Empty))
                ' LicenseTo is empty until EntryLicense fills it, and it becomes part of the
                ' digest once set.
                If Not .Item(RegularVersionColumn.LicenseTo.ToString()).ToString = String.Empty Then
                    sb.Append(.Item(RegularVersionColumn.LicenseTo.ToString()).ToString.Replace("/", String.Empty))
                End If
                sb.Append(.Item(RegularVersionColumn.ApplicationVersion.ToString()))
                sb.Append(.Item(RegularVersionColumn.LicenseKey2.ToString()))
                sb.Append(.Item(RegularVersionColumn.UserID.ToString()))
                sb.Append(.Item(RegularVersionColumn.UserTel.ToString()))
                ' LicenseFrom, like LicenseTo, joins the digest only after registration.
                If Not .Item(RegularVersionColumn.LicenseFrom.ToString()).ToString = String.Empty Then
                    sb.Append(.Item(RegularVersionColumn.LicenseFrom.ToString()).ToString.Replace("/", String.Empty))
                End If
                sb.Append(.Item(RegularVersionColumn.LicenseEntryTo.ToString()).ToString.Replace("/", String.Empty))
                sb.Append(.Item(RegularVersionColumn.ApplicationName.ToString()))
            End With

            ' The stored LicenseKey is compared to this result by plain string equality.
            Return cryptoString.EncryptString(sb.ToString, Smart.Common.Crypto.CryptoType.SHA1)
        Catch ex As Exception
            Throw
        Finally
            cryptoString = Nothing
            sb = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates a trial license that starts today with one launch, replacing any existing license
    ''' file.
    ''' </summary>
    Private Sub MakeTrialFile()
        Dim crypto As Smart.Common.Crypto.CryptoFile
        Dim xmlWriterSetting As New System.Xml.XmlWriterSettings
        Dim xmlWriter As System.Xml.XmlWriter
        Try
            ' The scratch XML is written in Shift-JIS with tab indentation.
            xmlWriterSetting.Encoding = System.Text.Encoding.GetEncoding("Shift-jis")
            xmlWriterSetting.Indent = True
            xmlWriterSetting.IndentChars = vbTab

            ' Sets the counters to the values written into the file, so the properties agree with
            ' it without a reread.
            m_lapsedDays = 0
            m_startFrequency = 1

            xmlWriter = System.Xml.XmlWriter.Create(m_licensetempPath, xmlWriterSetting)
            ' The root element is named after the Trial type, which is the root ReadLicenseFile
            ' looks for after the trial-key decryption.
            xmlWriter.WriteStartElement(LicenseTypes.Trial.ToString)
            xmlWriter.WriteStartElement(TrialVersionColumn.StartDate.ToString)
            xmlWriter.WriteValue(Now.ToString("yyyy/MM/dd"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(TrialVersionColumn.StartingFrequency.ToString)
            xmlWriter.WriteValue(1)
            xmlWriter.WriteEndElement()
            ' Closing flushes the writer so the complete XML is on disk before it is encrypted.
            xmlWriter.Close()

            ' The old license file, of any type, is deleted before the trial file takes its place.
            If System.IO.File.Exists(m_licenseFilePath) Then
                System.IO.File.Delete(m_licenseFilePath)
            End If
            crypto = New Smart.Common.Crypto.CryptoFile
            ' Encrypted with the trial enum name as key, matching ReadLicenseFile's first attempt.
            crypto.EncryptFile(m_licensetempPath, m_licenseFilePath, Smart.Common.Crypto.CryptoType.AES128, LicenseTypes.Trial.ToString, True)

        Catch ex As Exception
            Throw
        Finally
            crypto = Nothing
            xmlWriter = Nothing
            xmlWriterSetting = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Builds a table named after the license type with one column per element name of that type.
    ''' </summary>
    Private Function MakeDataTable(ByVal licenseType As EnumDefine.LicenseTypes) As DataTable
        Dim xlmNodeNameList As String() = Nothing
        Try
            Using dt As New DataTable
                dt.TableName = licenseType.ToString
                Select Case licenseType
                    Case LicenseTypes.Regular, LicenseTypes.Registered
                        xlmNodeNameList = System.Enum.GetNames(GetType(RegularVersionColumn))
                    Case LicenseTypes.Trial
                        xlmNodeNameList = System.Enum.GetNames(GetType(TrialVersionColumn))
                End Select
                For Each colName As String In xlmNodeNameList
                    ' Columns added by name default to String, so integers assigned later, such as
                    ' ApplicationVersion or StartingFrequency, are stored as text and read back
                    ' with CInt.
                    dt.Columns.Add(colName)
                Next
                Return dt
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
