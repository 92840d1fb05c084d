''' <summary>
''' 起動 (013 Program / Login) とメニュー (013 Menu) の仕事を、プログラムがつなぐ形で確かめる。
''' </summary>
<Collection("Database")>
Public Class StartMenuTests

    ''' <summary>
    ''' Fixture shared through the "Database" collection; it gives the data folder and writes the
    ''' settings file that the program reads.
    ''' </summary>
    Private ReadOnly m_db As DatabaseFixture

    Public Sub New(ByVal db As DatabaseFixture)
        m_db = db
    End Sub

    <Fact>
    Public Sub J00b_FirstStartCreatesAndSeeds_SecondStartDoesNot()
        ' The global data path is saved here and restored in Finally, because the other tests in
        ' the collection read the same shared value.
        Dim root As String = VariableDefine.g_rootDirDataDirPath
        Dim folder As String = Path.Combine(m_db.DataFolder, "start7000") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        ' The settings point at a new database, "StartTwice", so the first CreateDataBase call
        ' finds nothing and must build and seed it.
        m_db.WriteSettings(folder & "app.config", "StartTwice", DatabaseFixture.Password)
        VariableDefine.g_rootDirDataDirPath = folder
        Try
            ' The first start returns True and creates every table counted by GetTableCount; the
            ' notice row under key 20D is seeded with text that mentions "administrator".
            Assert.True(TellaNex.Personal.Employee.Program.CreateDataBase())
            Dim dataBase As New TellaNex.Business.DataBaseB()
            Assert.Equal(dataBase.GetTableCount(), dataBase.GetTableList().Rows.Count)
            Assert.Contains("administrator", New TellaNex.Business.mtEnvironmentB().GetAccountInfo(20D)("EnvironmentSet").ToString())

            ' The second start returns False and must not seed again. A repeated seed would break
            ' the counts of one operator and 13 environment rows.
            Assert.False(TellaNex.Personal.Employee.Program.CreateDataBase())
            Assert.Equal(1, New TellaNex.Business.mtOperatorB().GetOperatorCount())
            Assert.Equal(13, New TellaNex.Business.mtEnvironmentB().Select().Rows.Count)
        Finally
            VariableDefine.g_rootDirDataDirPath = root
        End Try
    End Sub

    <Fact>
    Public Sub J01_WrongPasswordRefused_SeededOperatorGetsMenuWithNotice()
        ' Login is shown without a modal loop, so the failure message is answered by the
        ' DialogAnswerer timer while PerformClick runs. The form must still be visible afterwards.
        Using answer As New DialogAnswerer(), login As New TellaNex.Personal.Employee.Login()
            login.Show()
            Assert.Equal("txtAccount", login.ActiveControl.Name)
            Ctl(login, "txtAccount").Text = "administrator"
            Ctl(login, "txtPassword").Text = "wrong"
            Press(login, "btnF12")
            Assert.Equal({"ログインに失敗しました" & vbCrLf & "(パスワード不正)"}, answer.Messages)
            Assert.True(login.Visible)
        End Using

        Dim loginInfo As String
        ' Here Login is shown modally, so the answerer fills in the account fields and presses F12
        ' from inside the dialog. ShowDialog returns the encrypted login string, which is
        ' decrypted below to check the operator name.
        Using answer As New DialogAnswerer(Sub(f)
                                               Ctl(f, "txtAccount").Text = "administrator"
                                               Ctl(f, "txtPassword").Text = "smart"
                                               Press(f, "btnF12")
                                           End Sub), login As New TellaNex.Personal.Employee.Login()
            loginInfo = login.ShowDialog()
        End Using
        Assert.Equal("管理者", TellaNex.Common.Classes.DecryptLoginInfo(loginInfo).OperatorName)

        ' The menu must show the seeded notice in txtNews, end its caption with the licence mark
        ' and show today's date as yyyy/MM/dd.
        Using menu As New TellaNex.Personal.Employee.Menu(loginInfo)
            menu.Show()
            Assert.Equal(New TellaNex.Business.mtEnvironmentB().GetAccountInfo(20D)("EnvironmentSet").ToString(), Ctl(menu, "txtNews").Text)
            Assert.EndsWith("(フリー版)", menu.Text)
            Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), Ctl(menu, "txtSystemDate").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J02_NoticeEdit_SavedOnLeaving_Over255BytesRefused()
        Dim environment As New TellaNex.Business.mtEnvironmentB()
        ' The stored notice is kept here and written back in Finally, so other tests still see the
        ' seeded text.
        Dim original As String = environment.GetAccountInfo(20D)("EnvironmentSet").ToString()
        Try
            Using answer As New DialogAnswerer(), menu As New TellaNex.Personal.Employee.Menu(DatabaseFixture.LoginInfo)
                menu.Show()
                Press(menu, "btnF3")
                ' 128 two-byte characters make 256 bytes, one past the 255 allowed. Leaving the
                ' field must raise the limit message and leave the stored value unchanged.
                Ctl(menu, "txtNews").Text = New String("あ"c, 128)   ' 256 バイト
                Ctl(menu, "btnEmployeeInput").Select()   ' 欄を離れる
                Assert.Equal({"お知らせは127文字以下で入力してください"}, answer.Messages.Distinct())   ' Mono ではフォーカスが戻って二度出る
                Assert.Equal(original, environment.GetAccountInfo(20D)("EnvironmentSet"))

                ' F3 again, then a short text, which is saved when focus leaves the field. The
                ' saved value is checked after the menu is disposed.
                Press(menu, "btnF3")
                Ctl(menu, "txtNews").Text = "お知らせ 7000"
                Ctl(menu, "btnEmployeeInput").Select()
            End Using
            Assert.Equal("お知らせ 7000", environment.GetAccountInfo(20D)("EnvironmentSet"))
        Finally
            Dim row As DataRow = environment.GetAccountInfo(20D)
            row("EnvironmentSet") = original
            environment.Update(row)
        End Try
    End Sub

    <Fact>
    Public Sub MenuButtons_EachOpensItsScreen_F10Detached()
        ' Each button opens its screen modally, and the answerer records the form's type name
        ' before closing it. F10 adds no name, so nine presses must yield exactly these eight
        ' names in order.
        Dim opened As New List(Of String)
        Using answer As New DialogAnswerer(Sub(f) opened.Add(f.GetType().Name)), menu As New TellaNex.Personal.Employee.Menu(DatabaseFixture.LoginInfo)
            menu.Show()
            For Each button As String In {"btnEmployeeInput", "btnEmployeeList", "btnTransferApplication", "btnSectionApplication",
                                          "btnSituationConfirm", "btnTransferDecision", "btnDutyHistoryInput", "btnSectionEdit", "btnF10"}
                Press(menu, button)
            Next
            Assert.True(menu.Visible)
        End Using
        Assert.Equal({"EmployeeInput", "EmployeeList", "TransferApplication", "SectionApplication",
                      "SituationConfirm", "TransferDecision", "DutyHistoryInput", "SectionEdit"}, opened)
    End Sub

    <Fact>
    Public Sub J09_Version_ShowsTheProgramAndLicenceOfTheLogin()
        Dim shown As New List(Of String)
        ' The answerer reads three licence labels from the version dialog before closing it. With
        ' the fixture login they show "(フリー版)", "-" and "-".
        Using answer As New DialogAnswerer(Sub(f) shown.AddRange({"lblLicenseMark", "lblLicenseNo", "lblLicenser"}.Select(Function(n) Ctl(f, n).Text))),
              menu As New TellaNex.Personal.Employee.Menu(DatabaseFixture.LoginInfo)
            menu.Show()
            Press(menu, "btnF11")
        End Using
        Assert.Equal({"(フリー版)", "-", "-"}, shown)
    End Sub

    <Fact>
    Public Sub J10_LogoutCancelledStays_EscEndsTheProgram()
        ' With Reply set to "キャンセル", the answerer presses cancel on the logout confirmation, so
        ' the menu stays open.
        Using answer As New DialogAnswerer() With {.Reply = "キャンセル"}, menu As New TellaNex.Personal.Employee.Menu(DatabaseFixture.LoginInfo)
            menu.Show()
            Press(menu, "btnF12")
            Assert.Equal({"ログアウトします　" & vbCrLf & "よろしいですか？"}, answer.Messages)
            Assert.True(menu.Visible)
        End Using

        ' The menu is shown modally, and the answerer presses Esc inside it. ShowDialog must then
        ' return True.
        Using answer As New DialogAnswerer(Sub(f) Press(f, "btnEsc")), menu As New TellaNex.Personal.Employee.Menu(DatabaseFixture.LoginInfo)
            Assert.True(menu.ShowDialog())   ' True は終了 (False はログアウト)
        End Using
    End Sub

    <Fact>
    Public Sub LoginInfo_RoundTripsThroughEncryption()
        ' Encrypting and then decrypting must give an equal structure, and the cipher text must
        ' not contain the plain login ID.
        Dim info As New StructureDefine.LoginInfoStructure With {
            .OperatorID = 7000D, .OperatorName = "山田 太郎", .LoginID = "yamada", .Authority = "1", .SystemDate = New Date(2024, 1, 31),
            .LicenseType = EnumDefine.LicenseTypes.Trial, .LicenseNo = "L-7000", .Licenser = "株式会社テレネックス", .TimeLimit = "30日間"}
        Dim secret As String = TellaNex.Common.Classes.EncryptLoginInfo(info)
        Assert.DoesNotContain("yamada", secret)
        Assert.Equal(info, TellaNex.Common.Classes.DecryptLoginInfo(secret))
    End Sub

End Class
