''' <summary>
''' 社員登録 F4 (採用者指定 EmploySearch)・F5 (社員一覧の選択) と、社員一覧 EmployeeList の検索・社員登録・帳票。
''' 行はすべて ID 2000 番台 (受付番号・社員ID・社員番号 T2xxx)。
''' </summary>
<Collection("Database")>
Public Class EmployeeListTests

    ''' <summary>
    ''' Shared across instances, and xUnit builds a new instance for every test, so only the first
    ''' constructor call seeds the 2000-range rows. Later calls return at once. The flag is never
    ''' cleared, so the rows stay for the whole run.
    ''' </summary>
    Private Shared s_seeded As Boolean

    ''' <summary>
    ''' The fixture parameter ties the class to the "Database" collection; db itself is not read
    ''' here.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
        If s_seeded Then Return
        s_seeded = True
        ' 受験者: 2001 採用 (住所・資格あり)、2002 不採用
        Insert(New TellaNex.Business.mtQualificationB(), "QualificationID", 2001D, "QualificationName", "簿記2級")
        Insert(New TellaNex.Business.mtQualificationB(), "QualificationID", 2002D, "QualificationName", "英検2級")
        ' Both examinees get a current address (AddressClass 1). Only 2001 gets EmployCheck "1",
        ' so a 2001–2002 search in the hire dialog finds exactly one row.
        For Each no As Decimal In {2001D, 2002D}
            Dim b As New TellaNex.Business.dtExamineeB()
            ' The empty data set supplies the table schemas. Each added row's RowState text column
            ' is set to "Added" to mark it as new for the save call.
            Dim ds As DataSet = b.GetEmptyExamineeData()
            ds.Tables("dtExaminee").Rows.Add(Fill(ds.Tables("dtExaminee").NewRow(), "ExamineeNO", no, "EntryDate", "20240401", "FamilyName", "受験", "FirstName", CStr(no),
                "FamilyNameKana", "ジュケン", "FirstNameKana", "タロウ", "Sex", "1", "Birthday", "20000101", "EmployCheck", If(no = 2001D, "1", "0"), "RowState", "Added"))
            ds.Tables("dtExamineeAddress").Rows.Add(Fill(ds.Tables("dtExamineeAddress").NewRow(), "ExamineeNO", no, "AddressClass", 1D, "ZipCode", "1000001",
                "Prefecture", "東京都", "City", "千代田区", "RowState", "Added"))
            ' 2001 gets two qualifications, one with Timing 202001 and one without. The F4 test
            ' later sees them as "2001 202001 簿記2級 Added" and "2002  英検2級 Added", where the blank
            ' timing leaves a double space.
            If no = 2001D Then ds.Tables("dtExamineeQualification").Rows.Add(Fill(ds.Tables("dtExamineeQualification").NewRow(), "ExamineeNO", no, "QualificationID", 2001D, "Timing", "202001", "RowState", "Added"))
            If no = 2001D Then ds.Tables("dtExamineeQualification").Rows.Add(Fill(ds.Tables("dtExamineeQualification").NewRow(), "ExamineeNO", no, "QualificationID", 2002D, "RowState", "Added"))
            ' Each examinee's whole data set is saved inside the loop, one save per examinee.
            b.ExcuteExamineeData(ds)
        Next
        ' 社員: 2001 ヤマダ (2010 入社・本部所属)、2002 スズキ (2020 入社)
        AddEmployee(2001D, "ヤマダ", "19800115", "20100401")
        AddEmployee(2002D, "スズキ", "19900220", "20200401")
        ' Only 2001 gets a section history row, with section 0 and the open end date 99991231.
        ' That makes 2001 the only hit for the "本部" section filter and the section shown in the
        ' management table.
        Insert(New TellaNex.Business.dtSectionHistoryB(), "EmployeeID", 2001D, "SectionID", 0D, "StartDate", "20100401", "EndDate", "99991231")
    End Sub

    ''' <summary>
    ''' Builds employee number "T" &amp; id (2001 gives "T2001") and phone "03-2000-2001". The
    ''' begin-work row's Timing is the entrance date that the entrance filters compare: 2010 for
    ''' 2001, 2020 for 2002.
    ''' </summary>
    Private Shared Sub AddEmployee(ByVal id As Decimal, ByVal kana As String, ByVal birthday As String, ByVal entrance As String)
        Insert(New TellaNex.Business.dtEmployeeB(), "EmployeeID", id, "EmployeeNO", "T" & id, "FamilyName", "社員", "FirstName", CStr(id), "FamilyNameKana", kana,
               "FirstNameKana", "タロウ", "Sex", "1", "Birthday", birthday, "Prefecture", "東京都", "City", "千代田区", "Telephone", "03-2000-" & id)
        Insert(New TellaNex.Business.dtBeginWorkHistoryB(), "EmployeeID", id, "BeginWorkHistoryID", 1D, "BeginWorkHistoryClass", "1", "Timing", entrance)
    End Sub

    ''' <summary>
    ''' logic is late-bound as Object, so any business class with GetTableSchema and Insert works.
    ''' Rows.Add(ItemArray) copies the filled row's values into a new row of dt, and that added row
    ''' is what Insert receives.
    ''' </summary>
    Private Shared Sub Insert(ByVal logic As Object, ByVal ParamArray pairs As Object())
        Dim dt As DataTable = logic.GetTableSchema()
        logic.Insert(dt.Rows.Add(Fill(dt.NewRow(), pairs).ItemArray))
    End Sub

    ''' <summary>
    ''' pairs alternate column name and value. An odd count throws on pairs(i + 1). The same row
    ''' comes back so calls can be nested.
    ''' </summary>
    Private Shared Function Fill(ByVal row As DataRow, ByVal ParamArray pairs As Object()) As DataRow
        For i As Integer = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(i))) = pairs(i + 1)
        Next
        Return row
    End Function

    ''' <summary>社員一覧を社員番号 T2000～T2999 に絞って検索し、社員IDを表示順に返す。</summary>
    Private Shared Function Search(ByVal list As Form, ByVal ParamArray fields As String()) As List(Of String)
        ' The T2000–T2999 range is set on every call, so other classes' employees in the shared
        ' database never show up.
        Ctl(list, "txtEmployeeNoFrom").Text = "T2000"
        Ctl(list, "txtEmployeeNoTo").Text = "T2999"
        ' Extra fields come as name/value pairs applied after the range. Passing "" blanks a
        ' filter left over from an earlier call on the same form.
        For i As Integer = 0 To fields.Length - 1 Step 2
            Ctl(list, fields(i)).Text = fields(i + 1)
        Next
        Press(list, "btnF5")
        ' The IDs are sorted as text so assertions do not depend on grid order; "2001" sorts
        ' before "2002". The grid itself stays unsorted.
        Return Ctl(Of DataGridView)(list, "dgvEmployeeListInfo").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("EmployeeID").Value)).OrderBy(Function(s) s).ToList()
    End Function

    ''' <summary>
    ''' Writes the checkbox in column 0 straight into Value, so the tick is already committed,
    ''' unlike TickByHand.
    ''' </summary>
    Private Shared Sub Tick(ByVal list As Form, ByVal employeeID As String)
        For Each row As DataGridViewRow In Ctl(Of DataGridView)(list, "dgvEmployeeListInfo").Rows
            If CStr(row.Cells("EmployeeID").Value) = employeeID Then row.Cells(0).Value = True
        Next
    End Sub

    ''' <summary>利用者がクリックしたのと同じく、指定のチェックを編集中 (未確定) にする。</summary>
    Private Shared Sub TickByHand(ByVal list As Form, ByVal employeeID As String)
        ' First() below throws if the ID is not in the grid.
        Dim grid As DataGridView = Ctl(Of DataGridView)(list, "dgvEmployeeListInfo")
        grid.Focus()
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("EmployeeID").Value) = employeeID).Cells(0)
        ' Enters edit mode on the checkbox cell without selecting its content.
        grid.BeginEdit(False)
        ' Only the editing value changes; the cell's Value is still uncommitted, which is the
        ' state the F10 test needs the form to handle.
        DirectCast(grid.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = True
        ' Marks the current cell dirty the way a user click would, leaving the edit open.
        grid.NotifyCurrentCellDirty(True)
    End Sub

    ''' <summary>ファンクションキーを押す (BaseForm.OnKeyUp)。</summary>
    Private Shared Sub Key(ByVal form As Form, ByVal key As Keys)
        ' OnKeyUp is protected, so it is reached by reflection with NonPublic and Instance. It is
        ' invoked as though the key had just been released on the form.
        form.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub J15_EmployeeInputF4_HiredExamineeBecomesANewEmployee()
        ' Starts at -1 so the assertion fails if the dialog callback never runs.
        Dim hits As Integer = -1
        ' Runs against the hire-search dialog that F4 opens. It ticks the first row and confirms
        ' with F12.
        Dim pick As Action(Of Form) = Sub(search)
                                          Ctl(search, "txtExamineeNoFrom").Text = "2001"
                                          Ctl(search, "txtExamineeNoTo").Text = "2002"
                                          Press(search, "btnF5")
                                          Dim grid As DataGridView = Ctl(Of DataGridView)(search, "dgvEmployInfo")
                                          hits = grid.RowCount   ' 不採用の 2002 は出ない
                                          grid.Rows(0).Cells(0).Value = True
                                          Press(search, "btnF12")
                                      End Sub
        Using answer As New DialogAnswerer(pick), form As New TellaNex.Personal.Employee.EmployeeInput(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Press(form, "btnF4")
            Assert.Empty(answer.Messages)
            Assert.Equal(1, hits)
            Assert.Equal("ジュケン", Ctl(form, "txtFamilyNameKana").Text)
            Assert.Equal("千代田区", Ctl(form, "txtCity").Text)
            ' The expected ID is read after F4 from the current maximum, because employees added
            ' by other classes move it. For example, with a maximum of 4011 the label should read
            ' 4012.
            Assert.Equal(CStr(New TellaNex.Business.dtEmployeeB().GetMaxID() + 1D), Ctl(form, "lblEmployeeID").Text)
            Assert.Equal("Added", Ctl(form, "lblEditMode").Text)
            ' The list item text separates fields with ChrW(8). Replacing it with a space makes
            ' the items comparable to plain strings.
            Assert.Equal({"2001 202001 簿記2級 Added", "2002  英検2級 Added"}, Ctl(Of ListBox)(form, "lstQualificationID").Items.Cast(Of String)().Select(Function(s) s.Replace(ChrW(8), " ")))   ' 社員の資格として追加
        End Using
    End Sub

    <Fact>
    Public Sub J15_EmploySearch_NumberRangeComparedAsText_9To10Refused()
        ' As text, "9" sorts after "10", so From is taken as greater than To and the range message
        ' appears even though 9 < 10 as numbers.
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.EmploySearch(DatabaseFixture.LoginInfo, "社員登録")
            form.Show()
            Ctl(form, "txtExamineeNoFrom").Text = "9"
            Ctl(form, "txtExamineeNoTo").Text = "10"
            Press(form, "btnF5")
            Assert.Equal({"受付番号の入力範囲が正しくありません"}, answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J16_EmployeeInputF5_NothingTickedRefused_ThenTheTickedEmployeeOpens()
        ' The first F12 with nothing ticked must be refused while the list stays open. After
        ' ticking 2002, the second F12 picks it.
        Dim pick As Action(Of Form) = Sub(list)
                                          Search(list)
                                          Press(list, "btnF12")   ' 未指定
                                          Tick(list, "2002")
                                          Press(list, "btnF12")
                                      End Sub
        Using answer As New DialogAnswerer(pick), form As New TellaNex.Personal.Employee.EmployeeInput(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Press(form, "btnF5")
            ' A single message shows that only the empty F12 was refused.
            Assert.Equal({"1件指定してください"}, answer.Messages)
            Assert.Equal("2002", Ctl(form, "lblEmployeeID").Text)
            Assert.Equal("スズキ", Ctl(form, "txtFamilyNameKana").Text)
        End Using
    End Sub

    <Fact>
    Public Sub J18_EmployeeList_SearchesWithinTheNumberRange_AndReversedEntranceRangeRefused()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.EmployeeList(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            ' Only the two seeded employees fall in T2000–T2999.
            Assert.Equal({"2001", "2002"}, Search(form))
            Dim row As DataGridViewRow = Ctl(Of DataGridView)(form, "dgvEmployeeListInfo").Rows(0)
            ' Rows(0) is the grid's own first row, so 2001 is expected to come first there.
            ' Birthday 19800115 is shown as 1980/01/15 and Sex "1" as 男.
            Assert.Equal("1980/01/15", row.Cells("Birthday").Value)
            Assert.Equal("男", row.Cells("Sex").Value)
            Assert.Equal("2 件", Ctl(form, "lblSearchResult").Text)
            ' The entrance From date is later than To, so the search is refused.
            Search(form, "txtEntranceDateFrom", "2000/01/01", "txtEntranceDateTo", "1999/12/31")
            Assert.Equal({"入社生年月日の入力範囲が正しくありません"}, answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeList_KanaSectionAndEntranceFilters()
        Using answer As New DialogAnswerer(), form As New TellaNex.Personal.Employee.EmployeeList(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            ' Partial kana match: "マダ" is inside ヤマダ but not スズキ.
            Assert.Equal({"2001"}, Search(form, "txtFamilyNameKana", "マダ"))
            ' The kana field still holds "マダ" from the previous search, so it is blanked here.
            Assert.Equal({"2001"}, Search(form, "txtFamilyNameKana", "", "txtSectionName", "本部"))
            ' From 2015/01/01 drops 2001 (entered 2010/04/01) and keeps 2002 (entered 2020/04/01).
            Assert.Equal({"2002"}, Search(form, "txtSectionName", "", "txtEntranceDateFrom", "2015/01/01"))
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J19_EmployeeListF2_NothingTickedRefused_ThenOpensTheTickedEmployee()
        Dim opened As String = Nothing
        ' Reads the opened input form's ID label followed by its school name. 2001 has no school
        ' history, so the result is just "2001".
        Using answer As New DialogAnswerer(Sub(input) opened = Ctl(input, "lblEmployeeID").Text & Ctl(input, "txtSchoolName").Text), form As New TellaNex.Personal.Employee.EmployeeList(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Search(form)
            ' F2 with nothing ticked is refused. The second F2, after the tick, opens the input
            ' form.
            Press(form, "btnF2")
            Tick(form, "2001")
            Press(form, "btnF2")
            Assert.Equal({"1件指定してください"}, answer.Messages)
            Assert.Equal("2001", opened)
        End Using
    End Sub

    ''' <summary>
    ''' Depth-first in Controls order, with a parent's grid listed before grids inside its children.
    ''' </summary>
    Private Shared Function Grids(ByVal parent As Control) As List(Of DataGridView)
        Dim found As New List(Of DataGridView)
        For Each child As Control In parent.Controls
            If TypeOf child Is DataGridView Then found.Add(DirectCast(child, DataGridView))
            found.AddRange(Grids(child))
        Next
        Return found
    End Function

    <Fact>
    Public Sub J20_EmployeeListF9_ManagementTableOfTheTickedEmployee()
        Dim shown As String = Nothing
        Using answer As New DialogAnswerer(Sub(viewer)
                                               ' The first grid found is the employee grid, and its
                                               ' first row is the employee.
                                               Dim main As DataGridViewRow = Grids(viewer)(0).Rows(0)
                                               ' Joins each grid's row count with "|", then adds
                                               ' the employee number and the trimmed section name.
                                               shown = String.Join("|", Grids(viewer).Select(Function(g) g.RowCount)) & " " & CStr(main.Cells("EmployeeNO").Value) & " " & CStr(main.Cells("SectionName").Value).Trim()
                                           End Sub), form As New TellaNex.Personal.Employee.EmployeeList(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Search(form)
            Tick(form, "2001")
            Press(form, "btnF9")
            Assert.Empty(answer.Messages)
        End Using
        Assert.Equal("1|5|10|10|7|7 T2001 本部", shown)   ' 社員 1 行と、行数を埋めた資格・学歴・職歴・所属・役職
    End Sub

    <Fact>
    Public Sub J21_EmployeeListF10Key_ListOfTheTickedEmployees_EvenTheTickStillBeingEdited()
        Dim names As New List(Of String)
        Using answer As New DialogAnswerer(Sub(viewer)
                                               For Each row As DataGridViewRow In Grids(viewer).Single().Rows
                                                   names.Add(CStr(row.Cells("EmployeeNO").Value))
                                               Next
                                           End Sub), form As New TellaNex.Personal.Employee.EmployeeList(DatabaseFixture.LoginInfo, "メニュー")
            form.Show()
            Assert.Equal({"2001", "2002"}, Search(form).Concat(answer.Messages))   ' 検索が止まればその文言が出る
            ' 2001 is committed directly, while 2002 is only in edit. F10 then goes through the
            ' key handler rather than the button, with that edit still open.
            Tick(form, "2001")
            TickByHand(form, "2002")
            Key(form, Keys.F10)
            Assert.Empty(answer.Messages)
        End Using
        ' Both employee numbers must appear, including T2002 whose tick was never committed.
        Assert.Equal({"T2001", "T2002"}, names)
    End Sub

End Class
