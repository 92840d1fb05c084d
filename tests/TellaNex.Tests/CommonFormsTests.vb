''' <summary>
''' 共通画面 (002) の仕事を、メニューが開くのと同じ形で画面を表示し、ボタンを押して確かめる。
''' </summary>
<Collection("Database")>
Public Class CommonFormsTests

    ''' <summary>
    ''' Kept for the port, database name and data folder that the settings test types into the form.
    ''' </summary>
    Private ReadOnly m_db As DatabaseFixture

    Public Sub New(ByVal db As DatabaseFixture)
        m_db = db
    End Sub

    <Fact>
    Public Sub J00_ConnectInfoInput_FirstRunFileOpens_AndF11SavesWhatApplicationSettingReads()
        ' The global path is saved so Finally can restore it for the tests that run after this
        ' one.
        Dim root As String = VariableDefine.g_rootDirDataDirPath
        Dim folder As String = Path.Combine(m_db.DataFolder, "j00") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        VariableDefine.g_rootDirDataDirPath = folder   ' app.config がまだない初回起動
        Try
            Using answer As New DialogAnswerer(), form As New TellaNex.Common.Forms.ConnectInfoInput()
                form.Show()
                Assert.Equal("SqlServer", Ctl(form, "txtDataBaseType").Text)
                ' The server is written as "host,port", the form SQL Server connection strings
                ' accept for a non-default port.
                Ctl(form, "txtServerName").Text = "127.0.0.1," & m_db.Port
                Ctl(form, "txtDataBaseName").Text = m_db.DataBaseName
                Ctl(Of RadioButton)(form, "rboSqlServerAttestation").Checked = True
                Ctl(form, "txtUserID").Text = DatabaseFixture.UserID
                Ctl(form, "txtPassword").Text = DatabaseFixture.Password
                Press(form, "btnF11")
                Assert.Equal({"完了しました"}, answer.Messages)
            End Using

            ' ApplicationSetting reads the file that F11 wrote, so this checks the form's output
            ' through the same reader the program uses.
            Dim setting As New ApplicationSetting(folder & "app.config")
            setting.Open()
            Assert.Equal("127.0.0.1," & m_db.Port, setting.GetValue("DataBaseSettings", "ServerName"))
            Assert.Equal(m_db.DataBaseName, setting.GetValue("DataBaseSettings", "DataBaseName"))
            Assert.Equal(DatabaseFixture.Password, setting.GetValue("DataBaseSettings", "Password"))

            ' 設定は入れ子にならず 5 件だけ
            Call New CryptoFile().DecryptFile(folder & "app.config", folder & "plain.xml", CryptoType.RC2, "config", False)
            Dim doc As New System.Xml.XmlDocument()
            doc.Load(folder & "plain.xml")
            Assert.Equal(5, doc.SelectNodes("//setting").Count)
        Finally
            VariableDefine.g_rootDirDataDirPath = root
        End Try
    End Sub

    <Fact>
    Public Sub J04_Environment_EmptyCompanyNameRefused_ThenSavedAndReadBack()
        Using answer As New DialogAnswerer(), form As New TellaNex.Common.Forms.Environment(DatabaseFixture.LoginInfo)
            form.Show()
            For Each pair As String() In {New String() {"txtCompanyName", ""}, New String() {"txtZipCode", "1000001"}, New String() {"txtPrefecture", "東京都"},
                                         New String() {"txtCity", "千代田区千代田"}, New String() {"txtAddressNO", "1-1"}, New String() {"txtTelephone", "03-0000-0000"},
                                         New String() {"txtRepresentative", "代表取締役"}, New String() {"txtRepresentativeName", "山田 太郎"}}
                Ctl(form, pair(0)).Text = pair(1)
            Next
            ' The first F12 runs with the company name empty and gives the required-field message.
            Press(form, "btnF12")
            Ctl(form, "txtCompanyName").Text = "株式会社テレネックス"
            Press(form, "btnF12")
            Assert.Equal({"必須項目です。会社名は127文字以下で入力してください", "完了しました"}, answer.Messages)
        End Using

        ' A fresh form instance proves the values come back from the database, not from the first
        ' form.
        Using form As New TellaNex.Common.Forms.Environment(DatabaseFixture.LoginInfo)
            form.Show()
            Assert.Equal("株式会社テレネックス", Ctl(form, "txtCompanyName").Text)
            Assert.Equal("千代田区千代田", Ctl(form, "txtCity").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J05_OperatorForm_AddsNewOperatorWithNextID_ThenDeletesIt()
        Dim dao As New TellaNex.Business.mtOperatorB()
        Using answer As New DialogAnswerer(), form As New TellaNex.Common.Forms.OperatorForm(DatabaseFixture.LoginInfo)
            form.Show()
            Press(form, "btnF3")
            ' A new operator is proposed with the current maximum ID plus one.
            Assert.Equal(dao.GetMaxOperatorID() + 1D, CDec(Ctl(form, "lblOperatorID").Text))
            Ctl(form, "txtOperatorName").Text = "鈴木 花子"
            Ctl(form, "txtAccountID").Text = "suzuki"
            Ctl(form, "txtAccountPassword").Text = "pw05"
            Ctl(form, "txtAuthority").Text = "1"
            Press(form, "btnF12")
            ' The new operator can be found by account and password, so the saved password matches
            ' what was typed.
            Assert.Equal("鈴木 花子", dao.GetAccountInfo("suzuki", "pw05")("OperatorName"))

            Press(form, "btnF8")   ' 削除しますか？ に OK
            ' After the delete is confirmed, the same lookup finds nothing.
            Assert.Null(dao.GetAccountInfo("suzuki", "pw05"))
            Assert.Equal({"完了しました", "削除しますか？"}, answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J06_PasswordChange_WrongCurrentRefused_NewPasswordLogsIn()
        ' 変更して、同じ画面で元に戻す (他のテストは administrator/smart でログインする)
        For Each pair As String() In {New String() {"smart", "j06-new"}, New String() {"j06-new", "smart"}}
            Using answer As New DialogAnswerer(), form As New TellaNex.Common.Forms.PasswordChange(DatabaseFixture.LoginInfo)
                form.Show()
                ' A wrong current password is refused before anything changes, which gives the
                ' first message.
                Ctl(form, "txtNowPassword").Text = "wrong"
                Ctl(form, "txtNewPassword").Text = pair(1)
                Ctl(form, "txtConfirmPassword").Text = pair(1)
                Press(form, "btnF11")
                Ctl(form, "txtNowPassword").Text = pair(0)
                Press(form, "btnF11")
                Assert.Equal({"現在のパスワードが正しくありません", "完了しました"}, answer.Messages)
            End Using
            ' Looking up administrator with the new password shows the change was stored.
            Assert.NotNull(New TellaNex.Business.mtOperatorB().GetAccountInfo("administrator", pair(1)))
        Next
    End Sub

    <Fact>
    Public Sub J07_ZipFileImport_KenAllCsvImported_AddressSelectFindsIt()
        Dim csv As String = Path.Combine(m_db.DataFolder, "KEN_ALL.CSV")
        ' Written in Shift-JIS with CRLF line ends, 15 columns per line, with two Tokyo rows and
        ' one Osaka row.
        File.WriteAllText(csv, String.Join(vbCrLf, {
            "13101,""100  "",""1000001"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ﾁﾖﾀﾞ"",""東京都"",""千代田区"",""千代田"",0,0,0,0,0,0",
            "13101,""102  "",""1020072"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ｲｲﾀﾞﾊﾞｼ"",""東京都"",""千代田区"",""飯田橋"",0,0,0,0,0,0",
            "27128,""540  "",""5400002"",""ｵｵｻｶﾌ"",""ｵｵｻｶｼﾁｭｳｵｳｸ"",""ｵｵｻｶｼﾞｮｳ"",""大阪府"",""大阪市中央区"",""大阪城"",0,0,0,0,0,0"}) & vbCrLf,
            System.Text.Encoding.GetEncoding("shift-jis"))

        Using answer As New DialogAnswerer(), form As New TellaNex.Common.Forms.ZipFileImport(DatabaseFixture.LoginInfo)
            form.Show()
            Ctl(form, "txtFilePath").Text = csv
            Press(form, "btnF12")
            Assert.Equal({"取り込みが完了しました"}, answer.Messages)
            ' The last-update label shows today's date in the form's own format.
            Assert.Equal(Date.Today.ToString("yyyy年MM月dd日 更新"), Ctl(form, "lblLastUpdateDate").Text)
        End Using

        Using form As New TellaNex.Common.Forms.AddressSelect()
            form.Show()
            ' The three rows contain only two distinct prefectures.
            Assert.Equal(2, Ctl(Of ListBox)(form, "lstAddress1").Items.Count)   ' 東京都、大阪府
            Ctl(Of TabControl)(form, "tabSearch").SelectedTab = Ctl(Of TabPage)(form, "tpgZipcodeSearch")
            Ctl(form, "txtZipcode").Text = "1020072"
            Press(form, "btnZipcodeSearch")
            ' A list entry joins the postal code, two spaces, then the prefecture, city and town
            ' separated by single spaces.
            Assert.Equal({"1020072  東京都 千代田区 飯田橋"}, Ctl(Of ListBox)(form, "lstZipcodeList").Items.Cast(Of String)())
            Ctl(Of TabControl)(form, "tabSearch").SelectedTab = Ctl(Of TabPage)(form, "tpgAddressKanaSearch")
            ' Full-width katakana with an ideographic space still find the one row stored as
            ' half-width kana.
            Ctl(form, "txtAddressKana").Text = "チヨダク　イイダバシ"
            Press(form, "btnAddressKanaSearch")
            Assert.Equal(1, Ctl(Of ListBox)(form, "lstAddressKanaList").Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub J03_RequestInput_RowReachesReportViewer()
        Dim shown As New Dictionary(Of String, Object)
        ' Runs when the report preview opens and copies each cell of the first grid row, keyed by
        ' column name.
        Dim viewer As Action(Of Form) = Sub(preview)
                                            For Each cell As DataGridViewCell In FindGrid(preview).Rows(0).Cells
                                                shown(cell.OwningColumn.Name) = cell.Value
                                            Next
                                        End Sub
        Using answer As New DialogAnswerer(viewer), form As New TellaNex.Common.Forms.RequestInput(DatabaseFixture.LoginInfo, "環境設定")
            form.Show()
            ' Focusing the Esc button puts the name of the screen to return to into the status
            ' bar's description.
            Ctl(form, "btnEsc").Select()   ' 説明欄に戻り先の画面名が出る
            Assert.Equal("環境設定画面に戻ります", Ctl(Of StatusStrip)(form, "ssState").Items("tsslDescription").Text)
            Ctl(form, "txtItem").Text = "郵便番号検索"
            Ctl(form, "txtRequest").Text = "ビル名も出してほしい"
            Press(form, "btnF12")
            ' No message box appears; the preview is handled by the viewer action instead.
            Assert.Empty(answer.Messages)
        End Using
        Assert.Equal("環境設定", shown("FormName"))
        Assert.Equal("郵便番号検索", shown("ItemName"))
        Assert.Equal("ビル名も出してほしい", shown("Request"))
    End Sub

    ''' <summary>
    ''' Depth-first search that returns the first DataGridView in the control tree, or Nothing when
    ''' there is none.
    ''' </summary>
    Private Shared Function FindGrid(ByVal parent As Control) As DataGridView
        If TypeOf parent Is DataGridView Then Return DirectCast(parent, DataGridView)
        For Each child As Control In parent.Controls
            Dim grid As DataGridView = FindGrid(child)
            If grid IsNot Nothing Then Return grid
        Next
        Return Nothing
    End Function

End Class
