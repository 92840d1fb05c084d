''' <summary>
''' 社員登録 (EmployeeInput) と、その F10 で開く所属役職履歴編集 (SenctinPostHistoryEdit) の仕事。
''' 画面はメニューの ShowForm と同じく CreateInstance で作る。社員 ID は 1000 番台を使う。
''' </summary>
<Collection("Database")>
Public Class EmployeeInputTests

    Private ReadOnly m_db As DatabaseFixture

    ''' <summary>
    ''' xUnit injects the single fixture of the "Database" collection.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
        m_db = db
    End Sub

    ''' <summary>メニューの 社員登録 ボタンと同じ開き方 (最後の社員を表示する)</summary>
    Private Shared Function Open() As Form
        ' The form is built from its FormDefine key with the shared encrypted login info and the
        ' calling menu's name. Show then makes its Load run, as opening it from the menu does.
        Dim form As Form = CType(TellaNex.Common.Utility.StaticClassLibrary.CreateInstance(FormDefine.Personal.Employee.EmployeeInput, DatabaseFixture.LoginInfo, "社員管理メニュー"), Form)
        form.Show()
        Return form
    End Function

    ''' <summary>F6 前へ を押して目的の社員まで戻る</summary>
    Private Shared Sub Browse(ByVal form As Form, ByVal id As Decimal)
        ' Each F6 moves to the previous employee, and the loop stops once the shown ID is at or
        ' below the target, with at most 100 presses. Example: showing 1004 with 1003 and 1002
        ' stored, two presses reach 1002. If the target ID is missing, the loop overshoots and the
        ' assert fails.
        For i As Integer = 1 To 100
            If CDec(Ctl(form, "lblEmployeeID").Text) <= id Then Exit For
            Press(form, "btnF6")
        Next
        Assert.Equal(id.ToString(), Ctl(form, "lblEmployeeID").Text)
    End Sub

    ''' <summary>検索画面 (SearchForm) で m_pick 行目を選ぶ</summary>
    Private m_pick As Integer
    ''' <summary>
    ''' Passed as DialogAnswerer's callback for search dialogs. m_pick defaults to 0, and xUnit
    ''' builds a new class instance per test, so every test starts by picking the first row. The
    ''' pick goes through the list's context menu item, as a user would.
    ''' </summary>
    Private Sub Pick(ByVal dialog As Form)
        Dim list As ListBox = Ctl(Of ListBox)(dialog, "lstMasterData")
        list.SelectedIndex = m_pick
        list.ContextMenuStrip.Items("ssmiSelect").PerformClick()
    End Sub

    ''' <summary>社員を 1 件置く (あれば何もしない)</summary>
    Private Shared Sub Seed(ByVal id As Decimal, ByVal familyName As String)
        ' Check-then-insert keeps seeding idempotent, because the database is shared by every test
        ' in the collection and is never reset between them.
        Dim b As New TellaNex.Business.dtEmployeeB()
        If b.GetInfo(id).Rows.Count > 0 Then Return
        b.ExcuteData(EmployeeData(id, familyName))
    End Sub

    Private Shared Function EmployeeData(ByVal id As Decimal, ByVal familyName As String) As DataSet
        ' Starting from GetEmptyData gives the table shapes ExcuteData works on. The RowState
        ' column value "Added" marks the row for insert. Birthday is stored as eight digits
        ' without separators, which the screen shows with slashes.
        Dim ds As DataSet = New TellaNex.Business.dtEmployeeB().GetEmptyData()
        Dim row As DataRow = ds.Tables("dtEmployee").NewRow()
        row("EmployeeID") = id : row("EmployeeNO") = "E" & id : row("EmploymentClassID") = 1
        row("FamilyName") = familyName : row("FirstName") = "一郎" : row("Sex") = 1 : row("Birthday") = "19900401"
        row("RowState") = "Added"
        ds.Tables("dtEmployee").Rows.Add(row)
        Return ds
    End Function

    ''' <summary>社員 1001 に資格を 2 件置く (1 件は時期なし)</summary>
    Private Shared Sub SeedQualifications()
        ' Skips all inserts if employee 1001 already has any qualification. Each master row is
        ' inserted before the employee row that refers to its ID. The second entry gets DBNull as
        ' its timing, which J11 later checks on screen.
        Seed(1001, "佐藤")
        Dim qualification As New TellaNex.Business.dtEmployeeQualificationB()
        If qualification.GetList(1001D).Rows.Count > 0 Then Return
        Dim master As DataTable = New TellaNex.Business.mtQualificationB().GetTableSchema()
        Dim rows As DataTable = qualification.GetTableSchema()
        For Each entry As Object() In {New Object() {1091D, "危険物乙4", "201504"}, New Object() {1092D, "英検2級", DBNull.Value}}
            Call New TellaNex.Business.mtQualificationB().Insert(master.Rows.Add(entry(0), entry(1)))
            qualification.Insert(rows.Rows.Add(1001D, entry(0), entry(2)))
        Next
    End Sub

    <Fact>
    Public Sub J11_LoadShowsLastEmployee_F6F7Browse()
        Seed(1002, "鈴木") : SeedQualifications()
        Using answer As New DialogAnswerer(), form As Form = Open()
            ' Load shows the employee with the highest ID in update mode.
            Assert.Equal(New TellaNex.Business.dtEmployeeB().GetMaxID().ToString(), Ctl(form, "lblEmployeeID").Text)
            Assert.Equal("更新", Ctl(form, "lblEditModeTitle").Text)
            Browse(form, 1002)
            Assert.Equal("鈴木", Ctl(form, "txtFamilyName").Text)
            Press(form, "btnF6")
            Assert.Equal("佐藤", Ctl(form, "txtFamilyName").Text)
            Assert.Equal("1990/04/01", Ctl(form, "txtBirthday").Text)
            Press(form, "btnF7")
            Assert.Equal("1002", Ctl(form, "lblEmployeeID").Text)
            Browse(form, 1001)   ' 時期のない資格も、前の行の時期を引き継がずに出る
            ' Item fields are joined by ChrW(8) and shown here with spaces. In the second item two
            ' spaces with nothing between prove its empty timing did not take the value from the
            ' item above. The last field is the row state.
            Assert.Equal({"1091 201504 危険物乙4 Unchanged", "1092  英検2級 Unchanged"}, Ctl(Of ListBox)(form, "lstQualificationID").Items.Cast(Of String)().Select(Function(s) s.Replace(ChrW(8), " ")))
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J12_F3New_F2Copy_F9Clear()
        Seed(1001, "佐藤")
        Using answer As New DialogAnswerer(), form As Form = Open()
            Browse(form, 1001)
            ' The expected new ID is the current maximum plus one, taken before F3 allocates it.
            Dim newID As String = (New TellaNex.Business.dtEmployeeB().GetMaxID() + 1).ToString()
            Press(form, "btnF3")   ' 新規: 空の画面、新しい ID、既定の写真
            Assert.Equal({"新規", newID, ""}, {Ctl(form, "lblEditModeTitle").Text, Ctl(form, "lblEmployeeID").Text, Ctl(form, "txtFamilyName").Text})
            Assert.NotNull(Ctl(Of PictureBox)(form, "picPhoto").Image)
            Browse(form, 1001)
            Press(form, "btnF2")   ' コピー: 画面の値は残る
            Assert.Equal({"新規", newID, "佐藤"}, {Ctl(form, "lblEditModeTitle").Text, Ctl(form, "lblEmployeeID").Text, Ctl(form, "txtFamilyName").Text})
            Ctl(form, "txtFamilyName").Text = "X"
            ' While in new mode, F3 and F2 leave the typed family name alone.
            Press(form, "btnF3") : Press(form, "btnF2")   ' 新規の間は何もしない
            Assert.Equal("X", Ctl(form, "txtFamilyName").Text)
            Press(form, "btnF9")
            Assert.Equal("", Ctl(form, "txtFamilyName").Text)
            Assert.NotNull(Ctl(Of PictureBox)(form, "picPhoto").Image)   ' クリア後も登録できる
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J13_NewEmployeeEnteredAndSaved_WithListsAndDefaultPhoto()
        Dim id As Decimal
        Dim b As New TellaNex.Business.dtEmployeeB()
        Try
            ' Pick answers the employment-class search dialog, and answer.Messages collects the
            ' message texts shown.
            Using answer As New DialogAnswerer(AddressOf Pick), form As Form = Open()
                Press(form, "btnF3")
                id = CDec(Ctl(form, "lblEmployeeID").Text)
                Ctl(form, "txtEmployeeNo").Text = "E-J13"
                ' Saving before an employment class is chosen gives the required-field message,
                ' the first of the two expected below. The search then fills the class.
                Press(form, "btnF12")
                Press(form, "btnEmploymentClassSearch")
                Assert.Equal("正社員", Ctl(form, "txtEmploymentClassName").Text)
                ' Entering the name in kana first fills the reading field. The assert after saving
                ' finds it stored in katakana.
                Ctl(form, "txtFamilyName").Text = "やまだ"   ' かなで打つと読みが入る
                Ctl(form, "txtFamilyName").Text = "山田"
                Ctl(form, "txtFirstName").Text = "花子"
                Ctl(Of RadioButton)(form, "rdoSex2").Checked = True
                Ctl(form, "txtBirthday").Text = "1995/10/20"
                Ctl(form, "txtZipCode").Text = "100-0001"
                For Each pair As String() In {New String() {"txtSchoolName", "東京大学"}, New String() {"txtSchoolTiming", "2018/03"}, New String() {"cboSchoolClass", "卒業"},
                                              New String() {"cboWorkClass", "入社"}, New String() {"txtWorkTiming", "2018/04/01"}}
                    Ctl(form, pair(0)).Text = pair(1)
                Next
                Press(form, "btnSchoolHistoryEntry")
                Press(form, "btnWorkHistoryEntry")
                Press(form, "btnF12")
                Assert.Equal({"必須項目です。雇用区分は検索ボタンより選択してください", "完了しました"}, answer.Messages)
                Assert.Equal("更新", Ctl(form, "lblEditModeTitle").Text)
            End Using

            ' Checks the database rather than the screen. The birthday is saved as digits, Sex as
            ' "2" from rdoSex2 and the school timing as year and month without a separator. The
            ' default photo bytes must decode as an image.
            Dim ds As DataSet = b.GetNowData(id)
            Dim row As DataRow = ds.Tables("dtEmployee").Rows(0)
            Assert.Equal({"E-J13", "ヤマダ", "19951020", "2"}, {row("EmployeeNO").ToString(), row("FamilyNameKana").ToString(), row("Birthday").ToString(), row("Sex").ToString()})
            Assert.NotNull(Image.FromStream(New MemoryStream(CType(row("Photo"), Byte()))))
            Assert.Equal({"東京大学", "201803"}, {ds.Tables("dtEmployeeSchoolHistory").Rows(0)("SchoolName"), ds.Tables("dtEmployeeSchoolHistory").Rows(0)("Timing")})
            ' A JPEG ends with the bytes FF D9, so a last byte of D9 shows the stored photo was
            ' not cut or padded.
            Assert.Equal(CByte(&HD9), CType(row("Photo"), Byte()).Last())   ' JPEG の終わりのまま
            Assert.Equal("20180401", ds.Tables("dtBeginWorkHistory").Rows(0)("Timing"))
        Finally
            ' id stays 0 if opening or F3 fails, and then nothing is deleted.
            If id > 0 Then b.DeleteData(id)   ' ID は最大+1 なので残さない
        End Try
    End Sub

    <Fact>
    Public Sub J13_ListEntries_BadTimingKeptWithMessage_StoredQualificationStaysModified()
        SeedQualifications()
        Using answer As New DialogAnswerer(), form As Form = Open()
            Browse(form, 1001)
            ' The company entry is made from the work-history tab and the school entry from the
            ' school tab, with the fields for both filled beforehand.
            Ctl(Of TabControl)(form, "tabHistoryInfomation").SelectedIndex = 1   ' 職歴タブ
            ' Month 13 makes both timings invalid. Each entry button then reports one format
            ' message and keeps the typed values.
            For Each pair As String() In {New String() {"txtSchoolName", "東京大学"}, New String() {"txtSchoolTiming", "2018/13"}, New String() {"cboSchoolClass", "卒業"},
                                          New String() {"txtCompanyName", "丸の内商事"}, New String() {"txtCompanyTiming", "2019/13"}, New String() {"cboCompanyClass", "入社"}}
                Ctl(form, pair(0)).Text = pair(1)
            Next
            Press(form, "btnCompanyHistoryEntry")
            Ctl(Of TabControl)(form, "tabHistoryInfomation").SelectedIndex = 0   ' 学歴タブ
            Press(form, "btnSchoolHistoryEntry")
            Assert.Equal({"東京大学", "丸の内商事"}, {Ctl(form, "txtSchoolName").Text, Ctl(form, "txtCompanyName").Text})   ' 直せるように残る
            Ctl(form, "txtSchoolName").Text = ""
            Press(form, "btnSchoolHistoryEntry")   ' 空欄は形式の誤りではない
            Assert.Equal({"取得年月の形式が正しくありません", "取得年月の形式が正しくありません"}, answer.Messages)

            ' 保存済みの資格を 2 度入れ直しても更新のまま (追加になると保存で同じ行を挿入する)
            For Each timing As String In {"2016/04", "2016/05"}
                Ctl(form, "txtQualificationName").Text = "危険物乙4"
                Ctl(form, "txtQualificationTiming").Text = timing
                Press(form, "btnQualificationEntry")
            Next
            ' The qualification ID stays the stored one, the timing is the one from the second
            ' entry, and the state is Modified.
            Assert.Equal("1091 201605 危険物乙4 Modified", Ctl(Of ListBox)(form, "lstQualificationID").Items(0).ToString().Replace(ChrW(8), " "))
        End Using
    End Sub

    <Fact>
    Public Sub J14_F8CancelKeeps_F8OkDeletes()
        Seed(1003, "高橋") : Seed(1004, "田中")
        Dim b As New TellaNex.Business.dtEmployeeB()
        ' The first confirmation is answered with the cancel button text and must leave the row.
        ' After Reply changes to OK, the second F8 deletes it and the form moves to another
        ' employee.
        Using answer As New DialogAnswerer() With {.Reply = "キャンセル"}, form As Form = Open()
            Browse(form, 1004)
            Press(form, "btnF8")
            Assert.Equal(1, b.GetInfo(1004D).Rows.Count)
            answer.Reply = "OK"
            Press(form, "btnF8")
            Assert.Equal(0, b.GetInfo(1004D).Rows.Count)
            Assert.Equal({"削除しますか？", "削除しますか？"}, answer.Messages)
            Assert.NotEqual("1004", Ctl(form, "lblEmployeeID").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J14_EmployeeInTransferApplicationIsNotDeleted()
        Seed(1006, "伊藤")
        Dim transfer As New TellaNex.Business.dtTransferApplicationB()
        ' The table's schema gets an added RowState column with "Added" for Excute to insert.
        ' Values are positional in schema column order, with the employee ID 1006 in several of
        ' them.
        Dim dt As DataTable = transfer.GetTableSchema()
        dt.Columns.Add("RowState")
        dt.Rows.Add(1006, "20240401", 1006, 1006, 1, 1, "20240501", Nothing, "Added")
        transfer.Excute(dt)
        Try
            Using answer As New DialogAnswerer(), form As Form = Open()
                Browse(form, 1006)
                Press(form, "btnF8")
                ' The delete is refused after the confirmation. Finally removes the transfer row
                ' even when an assert fails, so the seeded employee is no longer tied to it.
                Assert.Equal({"削除しますか？", "異動申請で申請している社員は削除できません"}, answer.Messages)
            End Using
            Assert.Equal(1, New TellaNex.Business.dtEmployeeB().GetInfo(1006D).Rows.Count)
        Finally
            transfer.DeleteTransferData(1006)
        End Try
    End Sub

    <Fact>
    Public Sub J13_SaveRollsBackAsAWhole_WhenAHistoryInsertFails()
        Dim ds As DataSet = EmployeeData(1007, "渡辺")
        ' The two rows share every value, so the second insert breaks the key. ExcuteData must
        ' throw, and the employee row from the same call must not stay stored.
        For i As Integer = 1 To 2   ' 同じキーの 2 行目で失敗する
            ds.Tables("dtBeginWorkHistory").Rows.Add(1007, 1, "1", "20200401", "Added")
        Next
        Assert.ThrowsAny(Of Exception)(Sub() Call New TellaNex.Business.dtEmployeeB().ExcuteData(ds))
        Assert.Equal(0, New TellaNex.Business.dtEmployeeB().GetInfo(1007D).Rows.Count)
    End Sub

    ''' <summary>社員登録 F10 と同じ開き方</summary>
    Private Shared Function OpenHistory(ByVal id As Decimal) As Form
        ' Seeds the employee first. The history form is then constructed directly with the login
        ' info, employee ID and caller name.
        Seed(id, "小林")
        Dim form As New TellaNex.Personal.Employee.SenctinPostHistoryEdit(DatabaseFixture.LoginInfo, id, "社員登録")
        form.Show()
        Return form
    End Function

    Private Shared Sub Entry(ByVal form As Form, ByVal kind As String, ByVal startDate As String, ByVal endDate As String)
        ' The search comes before the dates, so Pick chooses the section or post (row m_pick)
        ' before the entry button adds the period.
        Press(form, "btn" & kind & "Search")
        Ctl(form, "txt" & kind & "StartDate").Text = startDate
        Ctl(form, "txt" & kind & "EndDate").Text = endDate
        Press(form, "btn" & kind & "Entry")
    End Sub

    <Fact>
    Public Sub J17_SectionAndPostHistoryEdited_AndSaved()
        Dim post As New TellaNex.Business.dtPostHistoryB()
        Using answer As New DialogAnswerer(AddressOf Pick), form As Form = OpenHistory(1005)
            ' The start is after the end, which gives the range message, and the period is not
            ' added. The next entry is the valid one that gets saved.
            Entry(form, "Section", "2020/05/01", "2020/04/01")
            Entry(form, "Section", "2020/04/01", "9999/12/31")
            Entry(form, "Post", "2020/04/01", "9999/12/31")
            ' m_pick stays 1 for the rest of this test, so later searches would pick the second
            ' row.
            m_pick = 1 : Press(form, "btnPostSearch")   ' 別の役職を選んだあとで、登録済みの行を編集する
            Dim list As ListBox = Ctl(Of ListBox)(form, "lstPostHistory")
            list.SelectedIndex = 0
            list.ContextMenuStrip.Items("tsmiPostHistoryEdit").PerformClick()
            Press(form, "btnPostDelete")
            Ctl(form, "txtPostStartDate").Text = "2020/05/01"
            Press(form, "btnPostEntry")
            Press(form, "btnF12")
            Assert.Equal({"所属履歴の入力範囲が正しくありません", "完了しました"}, answer.Messages)
        End Using
        Dim section As DataRow = New TellaNex.Business.dtSectionHistoryB().GetList(1005D).Rows(0)
        Assert.Equal({"20200401", "99991231"}, {section("StartDate").ToString(), section("EndDate").ToString()})
        Dim row As DataRow = post.GetList(1005D).Rows(0)
        ' The saved post row keeps PostID "0" and the start date typed during the edit.
        Assert.Equal({"20200501", "0"}, {row("StartDate").ToString(), row("PostID").ToString()})
    End Sub

    <Fact>
    Public Sub J17_OpenPeriodIsCutAtTheNextStart_OverlapIsRefused()
        Using answer As New DialogAnswerer(AddressOf Pick), form As Form = OpenHistory(1008)
            ' Two open-ended periods: the earlier one gets cut to end the day before the later one
            ' starts. The third period falls inside the earlier range, which gives the overlap
            ' message, and it is not added.
            Entry(form, "Section", "2020/04/01", "9999/12/31")
            Entry(form, "Section", "2021/04/01", "9999/12/31")
            Entry(form, "Section", "2021/01/01", "2021/02/01")
            Assert.Equal({"適用期間が重複しています"}, answer.Messages)
            ' Field 2 of each item is the end date. The list comes newest first, so the still-open
            ' period is listed before the cut one.
            Dim items As String() = Ctl(Of ListBox)(form, "lstSectionHistory").Items.Cast(Of String)().Select(Function(i) i.Split(ChrW(8))(2)).ToArray()
            Assert.Equal({"9999/12/31", "2021/03/31"}, items)
        End Using
    End Sub

End Class
