' Sets up an employee entry form: each constructor decrypts the login string into m_loginInfo, and
' the longer ones also record the parent form title and an employee ID. On load, the form binds
' furigana conversion to the two name boxes, fills three combo boxes with enum names and then
' picks a mode from m_employeeID. Zero means new mode, and any other value loads that employee for
' update.
Imports TellaNex.Define.EnumDefine
Imports TellaNex.Business.EmployeeInfoManager
Imports TellaNex.Common
Imports Smart.Common.ClassLibrary
Imports Smart.Common.ControlLibrary
Imports Smart.Common.InheritFormLibrary
Imports TellaNex.Business

Partial Public Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

#Region "初期化処理（コンストラクタ）"
    Public Sub New(ByVal loginInfo As String)
        InitializeComponent()
        'ログイン情報格納（ログイン情報を複合化する）
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
    End Sub
    ''' <summary>
    ''' Only the three-argument overload below assigns m_employeeID, which the load handler tests to
    ''' decide between new and update mode.
    ''' </summary>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String)
        InitializeComponent()
        'ログイン情報格納（ログイン情報を複合化する）
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
    End Sub
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="loginInfo">ログイン情報</param>
    ''' <param name="ownerFormTitle">親画面名</param>
    ''' <param name="employeeID">従業員ID</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loginInfo As String, ByVal ownerFormTitle As String, ByVal employeeID As Decimal)
        InitializeComponent()
        'ログイン情報格納（ログイン情報を複合化する）
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)
        Me.OwnerFormTitle = ownerFormTitle
        m_employeeID = employeeID
    End Sub

    ''' <summary>
    ''' 画面ロード時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EmployeeInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '「振仮名」の制御
            kanaLaseName = New FuriganaConvert(Me.txtFamilyName)
            kanaFirstName = New FuriganaConvert(Me.txtFirstName)

            ' ツールチップの設定
            Me.SetToolTip()

            ' 「コンボボックス」の初期設定
            '─卒業区分初期値設定
            Me.cboSchoolClass.Items.AddRange([Enum].GetNames(GetType(GraduateClass)))
            '─会社歴区分初期値設定
            Me.cboCompanyClass.Items.AddRange([Enum].GetNames(GetType(CampanyHistoryClass)))
            '職歴区分
            Me.cboWorkClass.Items.AddRange([Enum].GetNames(GetType(BeginWorkHistoryClass)))

            '　新規モードの場合
            If m_employeeID = 0 Then
                ' 前回入社した従業員データの取得
                MoveLastEmployeeData()
            Else
                ' 更新モードの場合
                ' 従業員基本情報を選択する（新生内容をすべてセットする）
                ClearFormView()
                ' The form is cleared just before this load, so fields that the loaded record does
                ' not set are left empty rather than keeping earlier values.
                MoveEmployeeData(m_employeeID)
            End If

        Catch ex As Exception
            ' Any exception from setup or data loading is caught and shown as a message, so it
            ' does not propagate out of the Load handler.
            Me.ShowExclamationMessage(ex.Message, Me.FormTitle, 100)
        End Try
    End Sub

#End Region
End Class
