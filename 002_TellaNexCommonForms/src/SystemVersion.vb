Option Explicit On 
Option Strict On

Imports System.Runtime.InteropServices
Imports TellaNex.Define
Imports TellaNex.Define.StructureDefine
Imports Smart.Common.ConfigurationSettings
Imports Smart.Common.InheritFormLibrary

Public Class SystemVersion
    'Const
    Private Const SHGFI_ICON As Integer = 256
    Private Const SHGFI_LARGEICON As Integer = 0
    Private Const SHGFI_SMALLICON As Integer = 1

    'Member

    Private m_loginInfo As StructureDefine.LoginInfoStructure

    'Function
    Public Sub New(ByVal loginInfo As String)
        InitializeComponent()

        ' Decrypted once here so the Load handler can read the license fields without the raw
        ' string.
        m_loginInfo = Classes.DecryptLoginInfo(loginInfo)

    End Sub

    Private Sub SystemVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sysIcon As Icon
        Dim info As New SHFILEINFO
        Dim InfoSize As IntPtr
        Try
            ' A zero return means no icon was obtained, so the stock application icon is used
            ' instead.
            ' shell32 のない環境 (Mono) では取得できなかったものとして扱う
            Try
                ' Any exception from the native call, such as a missing shell32, is treated the
                ' same as a zero return.
                InfoSize = SHGetFileInfo(System.Reflection.Assembly.GetEntryAssembly.Location, 0, info, Marshal.SizeOf(info), SHGFI_ICON)
            Catch ex As Exception
                InfoSize = IntPtr.Zero
            End Try

            If Not InfoSize.Equals(IntPtr.Zero) Then
                sysIcon = System.Drawing.Icon.FromHandle(info.hIcon)
            Else
                sysIcon = System.Drawing.SystemIcons.Application
            End If

            Me.picLogo.Image = sysIcon.ToBitmap
            ' ToBitmap has already made a separate bitmap, so the native icon can be destroyed
            ' without blanking the picture box.
            If Not info.hIcon.Equals(IntPtr.Zero) Then DestroyIcon(info.hIcon)
            Me.Text = My.Application.Info.Title
            Me.lblProductName.Text = My.Application.Info.Title
            Me.lblProductName2.Text = My.Application.Info.ProductName
            Me.lblVersion.Text = String.Format("Ver. {0}", My.Application.Info.Version.ToString)
            Me.txtDescription.Text = My.Application.Info.Description

            Me.lblLicenseNo.Text = m_loginInfo.LicenseNo
            Me.lblLicenser.Text = m_loginInfo.Licenser
            Me.lblTimeLimit.Text = m_loginInfo.TimeLimit
            Me.lblCopyright.Text = My.Application.Info.Copyright

            ' Moves the version label so its right edge lines up with the description box.
            ' Example: a label at X=100 with width 80 ends at 180, and a box at X=20 with width
            ' 200 ends at 220; Left -= (180 - 220) moves it 40 right, so it ends at 220.
            Me.lblVersion.Left -= (Me.lblVersion.Location.X + Me.lblVersion.Width) - (Me.txtDescription.Location.X + Me.txtDescription.Width)

            Select Case m_loginInfo.LicenseType
                Case StructureDefine.LicenseType.trial
                    Me.lblLicenseMark.Text = "(試用版)"
                    Me.Text += "   (試用版)"
                    Me.lblError.Visible = False
                    Me.lblErrorCode.Visible = False
                Case StructureDefine.LicenseType.normal
                    Me.lblLicenseMark.Text = String.Empty
                    Me.lblError.Visible = False
                    Me.lblErrorCode.Visible = False
                Case StructureDefine.LicenseType.monitor
                    Me.lblLicenseMark.Text = "(モニター版)"
                    Me.Text += "   (モニター版)"
                    Me.lblError.Visible = False
                    Me.lblErrorCode.Visible = False

                Case StructureDefine.LicenseType.free
                    Me.lblLicenseMark.Text = "(フリー版)"
                    Me.Text += "   (フリー版)"
                    Me.lblError.Visible = False
                    Me.lblErrorCode.Visible = False
                ' For an invalid license, LicenseNo holds the value shown as the error code, not a
                ' license number.
                Case StructureDefine.LicenseType.invalid
                    Me.lblLicenseMark.Visible = False
                    Me.lblError.Visible = True
                    Me.lblErrorCode.Visible = True
                    Me.lblErrorCode.Text = String.Format("(ErrorCode:{0})", Me.m_loginInfo.LicenseNo)
            End Select

        Catch ex As Exception

        End Try


    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' The field order and the fixed inline string sizes must match the native structure, because
    ''' Marshal.SizeOf(info) is passed as its byte size.
    ''' </summary>
    Private Structure SHFILEINFO
        Public hIcon As IntPtr ' : handle to the icon that represents the file
        Public iIcon As Integer ' : index of the icon image within the system image list
        Public dwAttributes As Integer ' : SFGAO_ flags
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure
    Private Declare Function SHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfo" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

End Class
