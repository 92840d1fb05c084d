''' <summary>
''' システム情報
''' </summary>
''' <remarks></remarks>
Public Class MySystem

    ''' <summary>
    ''' OSのバージョンを表す文字列を取得します。
    ''' </summary>
    ''' <returns>Windows XP では "Windows XP Service Pack n"、それ以外は OS のバージョン文字列</returns>
    Public Shared Function GetOperatingSystemVersion() As String
        Dim os As OperatingSystem = Environment.OSVersion

        ' 呼び出し元は "Windows XP" で始まるかどうかを見る
        If os.Platform = PlatformID.Win32NT AndAlso os.Version.Major = 5 AndAlso os.Version.Minor = 1 Then
            Return String.Format("Windows XP {0}", os.ServicePack).Trim
        End If
        Return os.VersionString
    End Function

    ''' <summary>
    ''' コントロールが表示されているディスプレイの作業領域を取得します。
    ''' </summary>
    ''' <param name="ctrl">コントロール</param>
    ''' <returns>作業領域(タスクバーを除く)</returns>
    Public Shared Function GetDisplayRectangle(ByVal ctrl As Control) As Rectangle
        Return Screen.FromControl(ctrl).WorkingArea
    End Function

End Class
