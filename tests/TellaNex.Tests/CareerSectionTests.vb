''' <summary>
''' 経歴入力 (DutyHistoryInput) と 部署編集 (SectionEdit) の仕事を、メニューが開くのと同じ形で確かめる。
''' 社員 5001/5002、部署 5001-5003 はこのクラスが作る (5001 は配属履歴、5002 は異動申請で使用中)。
''' </summary>
<Collection("Database")>
Public Class CareerSectionTests

    ''' <summary>
    ''' The flag is Shared because xUnit creates a new instance for every test; it keeps the seed
    ''' rows from being inserted twice in one run.
    ''' </summary>
    Private Shared s_seeded As Boolean

    Public Sub New(ByVal db As DatabaseFixture)
        If s_seeded Then Return
        s_seeded = True
        For Each id As Decimal In {5001D, 5002D}
            ' Employee numbers are "C" plus the ID, the values J36 types into the employee list to
            ' pick a head and a deputy.
            Add(New TellaNex.Business.dtEmployeeB(), "EmployeeID", id, "EmployeeNO", "C" & id, "FamilyName", "経歴", "FirstName", If(id = 5001D, "一郎", "花子"),
                "FamilyNameKana", "ケイレキ", "FirstNameKana", "タロウ", "Sex", "1", "Birthday", "19800401", "Prefecture", "東京都", "City", "千代田区")
            Add(New TellaNex.Business.dtBeginWorkHistoryB(), "EmployeeID", id, "BeginWorkHistoryID", 1D, "BeginWorkHistoryClass", "1", "Timing", "20200401")
            ' Sections 5001 and 5002 both get 五課 as their fifth name; 5001 names employee 5001 as
            ' main and 5002 as sub, while 5002 has neither.
            AddSection(id, "五課", If(id = 5001D, CObj(id), DBNull.Value), If(id = 5001D, CObj(5002D), DBNull.Value))
        Next
        ' 5003 has no history or application that points at it, so it is the only seeded section
        ' that J37 can delete.
        AddSection(5003D, "", DBNull.Value, DBNull.Value)
        Add(New TellaNex.Business.dtEmployeeCompanyHistoryB(), "EmployeeID", 5002D, "CompanyHistoryID", 1D, "CompanyName", "前職商事", "Timing", "201004", "CompanyHistoryClass", "1")
        ' Duty history for 5002 is what J33 expects in the grid when it moves to that employee.
        Add(New TellaNex.Business.dtEmployeeDutyHistoryB(), "EmployeeID", 5002D, "DutyHistoryID", 5001D, "DutyName", "法人営業", "StartDate", "20100401", "EndDate", "20150331")
        ' This history row is what keeps section 5001 from being deleted in J37.
        Add(New TellaNex.Business.dtSectionHistoryB(), "EmployeeID", 5001D, "SectionID", 5001D, "StartDate", "20200401", "EndDate", "99991231")
        ' This application names section 5002, which is what blocks deleting it in the last test.
        Add(New TellaNex.Business.dtTransferApplicationB(), "TransferApplicationID", 5001D, "ApplicationID", 5001D, "TransferID", 5001D, "SectionID", 5002D, "StartDate", "20300401")
    End Sub

    ''' <summary>
    ''' dao is typed Object, so GetTableSchema and Insert are late-bound and resolved at run time;
    ''' each business class passed in must expose both methods.
    ''' </summary>
    Private Shared Sub Add(ByVal dao As Object, ByVal ParamArray values As Object())
        Dim table As DataTable = dao.GetTableSchema()
        Dim row As DataRow = table.NewRow()
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        table.Rows.Add(row)
        dao.Insert(row)
    End Sub

    Private Shared Sub AddSection(ByVal id As Decimal, ByVal name5 As String, ByVal mainID As Object, ByVal subID As Object)
        Add(New TellaNex.Business.mtSectionB(), "SectionID", id, "SectionName1", "経歴部" & id, "SectionName2", "", "SectionName3", "", "SectionName4", "", "SectionName5", name5, "MainID", mainID, "SubID", subID)
    End Sub

    ''' <summary>ID の一つ前を表示中にして F7 (次へ) で id の行へ移る。</summary>
    Private Shared Sub MoveTo(ByVal form As Form, ByVal idLabel As String, ByVal id As Decimal)
        ' Putting id - 1 in the label and pressing F7 moves to the first ID above that value,
        ' which is id itself as long as id exists.
        Ctl(form, idLabel).Text = (id - 1D).ToString()
        Press(form, "btnF7")
    End Sub

    Private Shared Function DutyRows(ByVal employeeID As Decimal) As DataRowCollection
        Return New TellaNex.Business.dtEmployeeDutyHistoryB().GetNowData(employeeID).Tables("dtEmployeeDutyHistory").Rows
    End Function

    <Fact>
    Public Sub J33_DutyHistoryInput_LoadsLastEmployee_F6F7ShowCompanyListAndCareerGrid()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.DutyHistoryInput(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            ' On opening, the form shows the highest employee ID, read here through the same
            ' business class.
            Assert.Equal(New TellaNex.Business.dtEmployeeB().GetMaxID().ToString(), Ctl(form, "lblEmployeeID").Text)
            MoveTo(form, "lblEmployeeID", 5002D)
            ' The name is shown as family and first name joined by a full-width space.
            Assert.Equal("経歴　花子", Ctl(form, "lblName").Text)
            ' 職歴の一覧には職歴が、経歴のグリッドには経歴が出る
            Assert.StartsWith("前職商事", Ctl(Of ListBox)(form, "lstCompanyHistory").Items(0).ToString())
            Dim grid As DataGridView = Ctl(Of DataGridView)(form, "dgvDutyHistory")
            ' StartDate was stored as yyyyMMdd but the grid shows it as yyyy/MM/dd.
            Assert.Equal({"法人営業", "2010/04/01"}, {grid.Rows(0).Cells("DutyName").Value, grid.Rows(0).Cells("StartDate").Value})
            ' F6 steps back to 5001 and F7 returns to 5002, so both directions are checked from
            ' the same position.
            Press(form, "btnF6")
            Assert.Equal({"5001", "経歴　一郎"}, {Ctl(form, "lblEmployeeID").Text, Ctl(form, "lblName").Text})
            Press(form, "btnF7")
            Assert.Equal("5002", Ctl(form, "lblEmployeeID").Text)
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J34_DutyHistoryInput_AddEditDeleteRows_SavedOnceEach()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.DutyHistoryInput(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            MoveTo(form, "lblEmployeeID", 5001D)
            ' With the duty name empty, pressing entry gives the first message in the expected
            ' list, and no row is added.
            Press(form, "btnDutyHistoryEntry")   ' 業務内容が空
            Ctl(form, "txtDutyName").Text = "設計"
            Ctl(form, "txtStartDate").Text = "2020/04/01"
            Ctl(form, "txtEndDate").Text = "2021/03/31"
            Press(form, "btnDutyHistoryEntry")
            Press(form, "btnF12")
            ' The second save still reports completion, yet the single-element check below shows
            ' no duplicate row was written.
            Press(form, "btnF12")   ' 2 回目は同じ行を送り直さない
            Assert.Equal({"設計"}, DutyRows(5001D).Cast(Of DataRow).Select(Function(r) r("DutyName")))

            Dim grid As DataGridView = Ctl(Of DataGridView)(form, "dgvDutyHistory")
            grid.Rows(0).Selected = True
            ' OnDoubleClick is protected, so reflection raises the grid's double-click as a user
            ' would, loading the selected row into the input boxes.
            GetType(DataGridView).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
            Assert.Equal("2020/04/01", Ctl(form, "txtStartDate").Text)
            Ctl(form, "txtDutyName").Text = "詳細設計"
            Press(form, "btnDutyHistoryEntry")
            Press(form, "btnF12")
            Assert.Equal("詳細設計", DutyRows(5001D)(0)("DutyName"))

            ' F8 clears the list on the screen; the database is emptied only by the F12 that
            ' follows.
            Press(form, "btnF8")    ' 一括削除の確認に OK
            Press(form, "btnF12")
            Assert.Empty(DutyRows(5001D))
            ' Messages are recorded in order: the refusal, three saves, the delete confirmation
            ' and the last save.
            Assert.Equal({"必須項目です。業務内容は20文字以下で入力してください", "完了しました", "完了しました", "完了しました", "経歴の一覧を削除しますか？", "完了しました"}, answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J35_SectionEdit_BrowseNewCopyClear()
        ' Read before the form opens, because both copy (F2) and new (F3) propose maxID + 1.
        Dim maxID As Decimal = New TellaNex.Business.mtSectionB().GetMaxID()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.SectionEdit(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Assert.Equal({maxID.ToString(), "更新"}, {Ctl(form, "lblSectionID").Text, Ctl(form, "lblEditModeTitle").Text})
            MoveTo(form, "lblSectionID", 5002D)
            Assert.Equal({"経歴部5002", "五課", "", ""}, {Ctl(form, "txtSectionName1").Text, Ctl(form, "txtSectionName5").Text, Ctl(form, "txtMainName").Text, Ctl(form, "txtSubName").Text})
            Press(form, "btnF6")
            Assert.Equal({"5001", "経歴　一郎"}, {Ctl(form, "lblSectionID").Text, Ctl(form, "txtMainName").Text})
            Press(form, "btnF2")    ' コピー: 値はそのままで新しい ID
            ' The copy keeps the names and the main ID from 5001 but proposes a new ID and
            ' switches the mode title to 新規.
            Assert.Equal({(maxID + 1D).ToString(), "新規", "経歴部5001", "5001"}, {Ctl(form, "lblSectionID").Text, Ctl(form, "lblEditModeTitle").Text, Ctl(form, "txtSectionName1").Text, Ctl(form, "lblMainID").Text})
            Press(form, "btnF9")
            Press(form, "btnF7")    ' 新規のうちは次へ進まない
            ' F9 clears the inputs but keeps the proposed ID, and F7 does not move while in new
            ' mode, so the ID stays maxID + 1.
            Assert.Equal({"", "", (maxID + 1D).ToString()}, {Ctl(form, "txtSectionName1").Text, Ctl(form, "lblMainID").Text, Ctl(form, "lblSectionID").Text})
            Press(form, "btnF6")
            Press(form, "btnF3")    ' 新規: 空の画面
            Assert.Equal({(maxID + 1D).ToString(), "新規", ""}, {Ctl(form, "lblSectionID").Text, Ctl(form, "lblEditModeTitle").Text, Ctl(form, "txtSectionName1").Text})
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J36_SectionEdit_SavesNewSectionWithHeadAndDeputyChosenInEmployeeList()
        Dim dao As New TellaNex.Business.mtSectionB()
        Dim newID As Decimal = dao.GetMaxID() + 1D
        ' The first time the list opens it picks C5001 as head, the second time C5002 as deputy;
        ' Peek and then Dequeue put the same number in From and To, so the search returns one row.
        Dim picks As New Queue(Of String)({"C5001", "C5002"})
        ' DialogAnswerer runs this on the employee list form: search with F5, tick the first row,
        ' then confirm with F12.
        Dim pick As Action(Of Form) = Sub(list)
                                          Ctl(list, "txtEmployeeNoFrom").Text = picks.Peek()
                                          Ctl(list, "txtEmployeeNoTo").Text = picks.Dequeue()
                                          Press(list, "btnF5")
                                          Ctl(Of DataGridView)(list, "dgvEmployeeListInfo").Rows(0).Cells(0).Value = True
                                          Press(list, "btnF12")
                                      End Sub
        Using answer As New DialogAnswerer(pick), form As New TellaNex.Personal.Employee.SectionEdit(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Press(form, "btnF3")
            Press(form, "btnF12")   ' 部署名１が空
            Ctl(form, "txtSectionName1").Text = "経歴部J36"
            Ctl(form, "txtSectionName2").Text = "第一課"
            Press(form, "btnMainSearch")
            Press(form, "btnSubSearch")
            ' Right after picking, the head's name appears with two half-width spaces between the
            ' parts.
            Assert.Equal({"経歴  一郎", "5002"}, {Ctl(form, "txtMainName").Text, Ctl(form, "lblSubID").Text})
            Press(form, "btnF12")
            Press(form, "btnF12")   ' 更新で部署名はそのまま: 自分自身とは重複しない
            Assert.Equal({"必須項目です。部署名１は40文字以下で入力してください", "完了しました", "完了しました"}, answer.Messages)
            ' After saving, the mode becomes 更新 and the names are reloaded from the database, now
            ' joined by a full-width space.
            Assert.Equal({newID.ToString(), "更新", "経歴　花子"}, {Ctl(form, "lblSectionID").Text, Ctl(form, "lblEditModeTitle").Text, Ctl(form, "txtSubName").Text})
            Dim saved As DataRow = dao.GetNowData(newID).Rows(0)
            Assert.Equal({"経歴部J36", "第一課", "5001", "5002"}, {saved("SectionName1"), saved("SectionName2"), saved("MainID").ToString(), saved("SubID").ToString()})
        End Using
        ' Deletes the section this test created, after the Using block has closed the form.
        dao.DeleteData(newID)
    End Sub

    <Fact>
    Public Sub SectionEdit_SameFiveNamesAsAnotherSection_NotSaved()
        Dim maxID As Decimal = New TellaNex.Business.mtSectionB().GetMaxID()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.SectionEdit(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            MoveTo(form, "lblSectionID", 5001D)
            ' Copying 5001 keeps all five names, which already belong to 5001, so saving the copy
            ' is refused as a duplicate.
            Press(form, "btnF2")
            Press(form, "btnF12")
            Assert.Equal({"既に登録されている部署です"}, answer.Messages)
        End Using
        ' An unchanged maximum ID shows that no section was inserted.
        Assert.Equal(maxID, New TellaNex.Business.mtSectionB().GetMaxID())
    End Sub

    <Fact>
    Public Sub J37_SectionEdit_F8_RefusedWhileInSectionHistory_FreeSectionDeleted()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.SectionEdit(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            MoveTo(form, "lblSectionID", 5001D)
            ' 5001 is refused because section history uses it; 5003 is used nowhere, so after the
            ' confirmation it is deleted.
            Press(form, "btnF8")
            MoveTo(form, "lblSectionID", 5003D)
            Press(form, "btnF8")
            Assert.Equal({"削除しますか？", "配属履歴で使用されているため削除できません", "削除しますか？"}, answer.Messages)
            ' After the delete, the form no longer shows 5003.
            Assert.NotEqual("5003", Ctl(form, "lblSectionID").Text)
        End Using
        Assert.Equal(1, New TellaNex.Business.mtSectionB().GetNowData(5001D).Rows.Count)
        Assert.Equal(0, New TellaNex.Business.mtSectionB().GetNowData(5003D).Rows.Count)
    End Sub

    <Fact>
    Public Sub SectionEdit_F8_RefusedWhileATransferApplicationNamesTheSection()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.SectionEdit(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            MoveTo(form, "lblSectionID", 5002D)
            Press(form, "btnF8")
            ' The confirmation comes first and the refusal after it, so the check for use runs
            ' only once the user has agreed.
            Assert.Equal({"削除しますか？", "異動申請で使用されているため削除できません"}, answer.Messages)
        End Using
        Assert.Equal(1, New TellaNex.Business.mtSectionB().GetNowData(5002D).Rows.Count)
    End Sub

End Class
