Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class VersionDialog

    ''' <summary>
    ''' The fixed string lengths of 260 and 80 characters set the size that Marshal.SizeOf reports
    ''' as cbFileInfo, so they must match the native record.
    ''' </summary>
    Private Structure SHFILEINFO
        ''' <summary>ファイルに関連付けられているアイコンのハンドル</summary>
        Public hIcon As IntPtr
        ''' <summary>アイコンのインデックス</summary>
        Public iIcon As Integer
        ''' <summary>ファイルの各種属性</summary>
        Public dwAttributes As Integer
        ''' <summary>ファイルの表示名</summary>
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> _
            Public szDisplayName As String
        ''' <summary>ファイルの種類</summary>
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)> _
            Public szTypeName As String
    End Structure

    Private Declare Function SHGetFileInfo Lib "shell32.dll" Alias _
        "SHGetFileInfo" (ByVal pszPath As String, _
                   ByVal dwFileAttributes As Integer, _
                   ByRef psfi As SHFILEINFO, _
                   ByVal cbFileInfo As Integer, _
                   ByVal uFlags As Integer) _
               As IntPtr

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Private Const SHGFI_ICON As Integer = &H100 ' アイコン
    Private Const SHGFI_LARGEICON As Integer = &H0 ' 大きいアイコン
    Private Const SHGFI_SMALLICON As Integer = &H1 ' 小さいアイコン

    Public Shadows Function ShowDialog() As DialogResult
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' The colour is set before the base ShowDialog call, because the Load handler copies
    ''' Me.BackColor to the description box.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal backColor As Color) As DialogResult
        Me.BackColor = backColor
        Return MyBase.ShowDialog()
    End Function

    Private Sub VersionDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim ico As Icon

        Dim fInfo As New SHFILEINFO()

        Try
            Me.SuspendLayout()

            ' With SHGFI_ICON, the shell fills fInfo.hIcon for the executable's path. A zero
            ' return means failure, and the stock application icon is used instead.
            Dim hIcon As IntPtr = SHGetFileInfo( _
                   System.Reflection.Assembly.GetEntryAssembly.Location, 0, _
                    fInfo, System.Runtime.InteropServices.Marshal.SizeOf(fInfo), _
                   SHGFI_ICON)

            If Not hIcon.Equals(IntPtr.Zero) Then
                'アイコンを取得する
                ico = Icon.FromHandle(fInfo.hIcon)
            Else
                ico = SystemIcons.Application
            End If

            Me.Text = String.Format("{0} のバージョン情報", My.Application.Info.ProductName)
            ' The bitmap is made here, before the Finally block destroys the icon handle it comes
            ' from.
            Me.picAppIcon.Image = ico.ToBitmap
            Me.lblProductName.Text = My.Application.Info.ProductName
            Me.lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version)
            Me.txtDescription.Text = My.Application.Info.Description
            Me.lblCopyright.Text = String.Format("{0}  {1}.", My.Application.Info.Copyright, My.Application.Info.CompanyName)
            Me.txtDescription.BackColor = Me.BackColor
        Catch ex As Exception
            'これ以上できませんので、なにもしません

        Finally
            Me.ResumeLayout()

            ' The shell icon handle is freed whether or not loading succeeded.
            If Not fInfo.hIcon.Equals(IntPtr.Zero) Then
                DestroyIcon(fInfo.hIcon)
            End If

            fInfo = New SHFILEINFO()

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' Disposing closes the form, so this instance cannot be shown again afterwards.
        Me.Dispose()
    End Sub
End Class
