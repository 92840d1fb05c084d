''' <summary>
''' 配属申請 (SectionApplication) と 申請状況確認 (SituationConfirm) の仕事 J25-J30 を、
''' メニューが開くのと同じ形で画面を表示し、ボタンを押して確かめる。社員・申請 ID は 4000 番台。
''' </summary>
<Collection("Database")>
Public Class SectionApplicationTests

    ''' <summary>
    ''' There is no seeding; the helpers below create rows only when they are missing, so tests can
    ''' run in any order and against a database kept between runs.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
    End Sub

    ''' <summary>未配属・入社済みの社員 (番号 sa+ID) を、なければ作る。</summary>
    Private Shared Sub Employee(ByVal id As Decimal, ByVal family As String)
        Dim emp As New TellaNex.Business.dtEmployeeB()
        ' Existence is checked by employee number "sa" & id. When the employee is found, its
        ' begin-work row is not checked either.
        If emp.GetInfo("sa" & id) IsNot Nothing Then Return
        Dim row As DataRow = emp.GetTableSchema().NewRow()
        For Each pair As Object() In {New Object() {"EmployeeID", id}, New Object() {"EmployeeNO", "sa" & id}, New Object() {"EmploymentClassID", 0D},
                                     New Object() {"FamilyName", family}, New Object() {"FirstName", "太郎"}, New Object() {"FamilyNameKana", "カ"},
                                     New Object() {"FirstNameKana", "タロウ"}, New Object() {"Sex", "1"}, New Object() {"Birthday", "19900115"},
                                     New Object() {"Prefecture", "東京都"}, New Object() {"City", "港区"}, New Object() {"Telephone", "03-1111-" & id}}
            row(CStr(pair(0))) = pair(1)
        Next
        ' The row is added to its schema table before Insert receives it.
        row.Table.Rows.Add(row)
        emp.Insert(row)
        Dim work As New TellaNex.Business.dtBeginWorkHistoryB()
        Dim w As DataRow = work.GetTableSchema().NewRow()
        ' An entrance record but no section history, so the employee counts as entered but
        ' unassigned.
        w("EmployeeID") = id : w("BeginWorkHistoryID") = 1D : w("BeginWorkHistoryClass") = "1" : w("Timing") = "20200401"
        w.Table.Rows.Add(w)
        work.Insert(w)
    End Sub

    ''' <summary>部署検索の一覧から name で始まる部署を選ぶ (SearchForm の右クリック「選択」)。</summary>
    Private Shared Function PickSection(ByVal name As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim list As ListBox = Ctl(Of ListBox)(dialog, "lstMasterData")
                   ' FindIndex gives -1 when no item starts with name, which leaves SelectedIndex
                   ' at -1.
                   list.SelectedIndex = list.Items.Cast(Of Object)().ToList().FindIndex(Function(item) item.ToString().StartsWith(name))
                   ' The selection is confirmed through the list's context-menu item "ssmiSelect",
                   ' the same as a right-click "選択".
                   list.ContextMenuStrip.Items("ssmiSelect").PerformClick()
               End Sub
    End Function

    Private Shared Function Search(ByVal form As Form, ByVal noFrom As String, ByVal noTo As String) As DataGridView
        Ctl(form, "txtEmployeeNoFrom").Text = noFrom
        Ctl(form, "txtEmployeeNoTo").Text = noTo
        Press(form, "btnF5")
        ' The result grid has a different name on each of the two forms.
        Return Ctl(Of DataGridView)(form, If(TypeOf form Is TellaNex.Personal.Employee.SituationConfirm, "dgvTransferApplicationInfo", "dgvSectionApplicationInfo"))
    End Function

    <Fact>
    Public Sub J25_SectionApplication_SearchFindsUnassigned_SectionSearchAndClearSetTheRow()
        Employee(4001D, "配属")
        Using answer As New DialogAnswerer(PickSection("本部")), form As New TellaNex.Personal.Employee.SectionApplication(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Dim grid As DataGridView = Search(form, "sa4001", "sa4001")
            Assert.Equal(1, grid.RowCount)
            Assert.Equal("配属  太郎", grid.Rows(0).Cells("EmployeeName").Value)
            Assert.Equal("1990/01/15", grid.Rows(0).Cells("Birthday").Value)
            Assert.Equal("男", grid.Rows(0).Cells("Sex").Value)
            ' The current cell decides which row the section buttons work on.
            grid.CurrentCell = grid.Rows(0).Cells("EmployeeNo")
            Press(form, "btnSectionSearch")
            Assert.Equal("本部", grid.Rows(0).Cells("SectionName").Value)
            ' 本部 is stored as SectionID "0", the same ID that Application() gives as the starting
            ' section.
            Assert.Equal("0", grid.Rows(0).Cells("SectionID").Value)
            Press(form, "btnSectionClear")
            Assert.Equal("", grid.Rows(0).Cells("SectionID").Value)

            Ctl(form, "txtBirthdayFrom").Text = "2000/01/01"
            Ctl(form, "txtBirthdayTo").Text = "1999/01/01"
            Press(form, "btnF5")
            ' The birthday From date is later than To, so the search is refused.
            Assert.Equal({"生年月日の入力範囲が正しくありません"}, answer.Messages)
        End Using
    End Sub

    ''' <summary>申請社員番号を入れて欄を離れる (Validated で社員を引く)。</summary>
    Private Shared Sub Applicant(ByVal form As Form, ByVal no As String)
        ' Focus goes to the number box and then to the start date, so leaving the number box
        ' raises Validated and the employee is looked up.
        form.Activate()
        Ctl(form, "txtApplicationNo").Select()
        Ctl(form, "txtApplicationNo").Text = no
        Ctl(form, "txtStartDate").Select()
    End Sub

    <Fact>
    Public Sub J26_SectionApplication_F12SavesPickedRowsOnly_ClearedRowAndBadDateNot()
        Employee(4002D, "申請") : Employee(4003D, "未選")
        Using answer As New DialogAnswerer(PickSection("本部")), form As New TellaNex.Personal.Employee.SectionApplication(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Dim grid As DataGridView = Search(form, "sa4002", "sa4003")
            ' Both rows get 本部. The clear then applies to the last current row, 4003.
            For Each r As DataGridViewRow In grid.Rows
                grid.CurrentCell = r.Cells("EmployeeNo")
                Press(form, "btnSectionSearch")
            Next
            Press(form, "btnSectionClear")   ' 4003 の配属は取り消す
            Applicant(form, "sa4003")
            Assert.Equal("4003", Ctl(form, "lblApplicationID").Text)
            Ctl(form, "txtStartDate").Text = "2021/04/01"
            ' Month 13 is an invalid date, so this first F12 is confirmed and then refused on
            ' format.
            Ctl(form, "txtApplicationDate").Text = "2020/13/01"
            Press(form, "btnF12")
            Ctl(form, "txtApplicationDate").Text = "2021/03/01"
            Press(form, "btnF12")
            Press(form, "btnF12")   ' 保存済みの行は二度目には書かない
            ' Each F12 asks for confirmation first, including the third one, which has nothing
            ' left to write.
            Assert.Equal({"更新してよろしいですか？", "申請日の入力形式が正しくありません", "更新してよろしいですか？", "完了しました", "更新してよろしいですか？", "完了しました"}, answer.Messages)
        End Using

        Dim saved As DataTable = New TellaNex.Business.dtTransferApplicationB().SearchApplicationInfo("sa4002", "sa4003", "00010101", "99991231", "00010101", "99991231", "")
        Assert.Equal(1, saved.Rows.Count)
        Dim row As DataRow = saved.Rows(0)
        ' Only 4002 is saved, as section 0 and post 0, with the application and start dates and an
        ' empty decision.
        Assert.Equal({"4002", "0", "0", "20210301", "20210401", ""},
                     {row("TransferID"), row("SectionID"), row("PostID"), row("TransferApplicationDate"), row("StartDate"), row("TransferDecisionClass")}.Select(Function(v) v.ToString()))
        ' After the save, GetApplicationRows(4003) is 1 even though 4003's own row was cleared and
        ' not saved.
        Assert.Equal(1, New TellaNex.Business.dtTransferApplicationB().GetApplicationRows(4003D))
    End Sub

    <Fact>
    Public Sub SectionApplication_UnknownApplicantClearsTheEarlierOne()
        Employee(4006D, "申請")
        Using form As New TellaNex.Personal.Employee.SectionApplication(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Applicant(form, "sa4006")
            Assert.Equal("申請　太郎", Ctl(form, "lblApplicationName").Text)
            ' An unknown number blanks both the ID and the name from the earlier lookup.
            Applicant(form, "sa4999")
            Assert.Equal({"", ""}, {Ctl(form, "lblApplicationID").Text, Ctl(form, "lblApplicationName").Text})
        End Using
    End Sub

    <Fact>
    Public Sub J27_SectionApplication_F10ListsEveryGridRow()
        Employee(4004D, "一覧") : Employee(4005D, "一覧")
        Dim names As New List(Of String)
        Using answer As New DialogAnswerer(Sub(preview)
                                               For Each r As DataGridViewRow In FindGrid(preview).Rows
                                                   names.Add(r.Cells("EmployeeNO").Value & " " & r.Cells("Name").Value & " " & r.Cells("Birthday").Value & " " & r.Cells("Sex").Value)
                                               Next
                                           End Sub), form As New TellaNex.Personal.Employee.SectionApplication(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Search(form, "sa4004", "sa4005")
            Press(form, "btnF10")
            Assert.Empty(answer.Messages)
        End Using
        ' The list shows the birthday as 1990年01月15日 and the name with a full-width space.
        Assert.Equal({"sa4004 一覧　太郎 1990年01月15日 男", "sa4005 一覧　太郎 1990年01月15日 男"}, names)
    End Sub

    ''' <summary>社員 empID (本部に配属済み) を部署 4000 (営業部第一課) の課長へ異動する申請 (ID も empID) を、なければ作る。</summary>
    Private Shared Sub Application(ByVal empID As Decimal, ByVal decision As String)
        Dim app As New TellaNex.Business.dtTransferApplicationB()
        ' An existing application returns early, so a later call with a different decision changes
        ' nothing.
        If app.GetApplicationRows(empID) > 0 Then Return
        Employee(empID, "異動")
        Dim section As New TellaNex.Business.mtSectionB()
        If section.GetInfo(4000D) Is Nothing Then
            Dim sr As DataRow = section.GetTableSchema().NewRow()
            sr("SectionID") = 4000D : sr("SectionName1") = "営業部" : sr("SectionName2") = "第一課"
            ' Sections 3 to 5 are blank, so the joined name reads "営業部第一課".
            For Each n As String In {"SectionName3", "SectionName4", "SectionName5"} : sr(n) = "" : Next
            sr.Table.Rows.Add(sr)
            section.Insert(sr)
        End If
        Dim history As New TellaNex.Business.dtSectionHistoryB()
        Dim h As DataRow = history.GetTableSchema().NewRow()
        ' Section 0 with an open end date makes 本部 the section the employee transfers from.
        h("EmployeeID") = empID : h("SectionID") = 0D : h("StartDate") = "20200401" : h("EndDate") = "99991231"
        h.Table.Rows.Add(h)
        history.Insert(h)
        Dim row As DataRow = app.GetTableSchema().NewRow()
        For Each pair As Object() In {New Object() {"TransferApplicationID", empID}, New Object() {"TransferApplicationDate", "20210301"}, New Object() {"ApplicationID", empID},
                                     New Object() {"TransferID", empID}, New Object() {"SectionID", 4000D}, New Object() {"PostID", 8D},
                                     New Object() {"StartDate", "20210401"}, New Object() {"TransferDecisionClass", decision}}
            row(CStr(pair(0))) = pair(1)
        Next
        row.Table.Rows.Add(row)
        app.Insert(row)
    End Sub

    ''' <summary>申請状況確認で sa4010-sa4011 を検索し、全行に 出 を付けて key を押し、プレビューの行を返す。</summary>
    Private Shared Function Print(ByVal key As String) As DataTable
        Application(4010D, "") : Application(4011D, "1")
        Dim shown As DataTable = Nothing
        ' The grid's table is copied while the preview is still open, so the rows survive it
        ' closing.
        Using answer As New DialogAnswerer(Sub(preview) shown = DirectCast(FindGrid(preview).DataSource, DataTable).Copy()),
              form As New TellaNex.Personal.Employee.SituationConfirm(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            For Each r As DataGridViewRow In Search(form, "sa4010", "sa4011").Rows
                ' Ticks the "OutPut" column of every result row directly.
                r.Cells("OutPut").Value = True
            Next
            Press(form, key)
            Assert.Empty(answer.Messages)
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub J28_SituationConfirm_SearchShowsApplications_DecisionFilter_BadDateRefused()
        Application(4010D, "") : Application(4011D, "1")
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.SituationConfirm(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Dim grid As DataGridView = Search(form, "sa4010", "sa4011")
            Assert.Equal({"sa4010 営業部第一課 課長 2021/04/01 ", "sa4011 営業部第一課 課長 2021/04/01 決定"},
                         grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", {"EmployeeNo", "SectionName", "PostName", "StartDate", "TransferDecisionClass"}.Select(Function(c) r.Cells(c).Value))))
            ' Decision "決定" keeps only 4011, which has decision "1".
            Ctl(Of ComboBox)(form, "cboDecisionClass").Text = "決定"
            Assert.Equal({"4011"}, Search(form, "sa4010", "sa4011").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("TransferApplicationID").Value))
            ' Month 13 makes the application-date From field invalid.
            Ctl(form, "txtTransferApplicationDateFrom").Text = "2020/13/01"
            Press(form, "btnF5")
            Assert.Equal({"申請日(開始)の入力形式が正しくありません"}, answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J29_SituationConfirm_F9PrintsLettersOfAppointmentForTickedRows()
        Dim shown As DataTable = Print("btnF9")
        Assert.Equal(2, shown.Rows.Count)
        ' Rows(1) is 4011. Its previous post is empty and the start date is written with the
        ' Japanese era.
        Dim row As DataRow = shown.Rows(1)
        Assert.Equal({"sa4011", "異動　太郎", "本部", "", "営業部第一課", "課長", "令和 03年04月01日"},
                     {"EmployeeNO", "Name", "TransferFromSection", "TransferFromPost", "TransferToSection", "TransferToPost", "StartDate"}.Select(Function(c) row(c).ToString()))
    End Sub

    <Fact>
    Public Sub J30_SituationConfirm_F10PrintsStatusListForTickedRows()
        Dim shown As DataTable = Print("btnF10")
        ' F10 writes dates as 年月日, and 4010's undecided status is an empty field.
        Assert.Equal({"sa4010 営業部第一課 課長 2021年04月01日 ", "sa4011 営業部第一課 課長 2021年04月01日 決定"},
                     shown.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", {"EmployeeNO", "TransferToSection", "TransferToPost", "StartDate", "TransferDecision"}.Select(Function(c) r(c)))))
    End Sub

    Private Shared Function FindGrid(ByVal parent As Control) As DataGridView
        ' The control passed in is returned as-is when it is already a grid. Otherwise the first
        ' grid found depth-first is returned, or Nothing when there is none.
        If TypeOf parent Is DataGridView Then Return DirectCast(parent, DataGridView)
        For Each child As Control In parent.Controls
            Dim grid As DataGridView = FindGrid(child)
            If grid IsNot Nothing Then Return grid
        Next
        Return Nothing
    End Function

End Class
