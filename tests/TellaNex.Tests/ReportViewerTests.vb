''' <summary>
''' 帳票を共通のプレビュー画面(ReportViewer)に渡すと、帳票のデータの行が表で見えること。
''' 画面側の渡し方(ReportSource に帳票を設定して表示)は 013/002 の各画面と同じ。
''' </summary>
Public Class ReportViewerTests

    ''' <summary>
    ''' Depth-first in Controls order, so the list index follows the layout nesting.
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
    Public Sub EmployeeList_ShowsBothRows()
        Dim dt As DataTable = TellaNex.Common.ReportTableSchema.rtEmployeeList.GetTableSchema()
        ' Values are positional and must follow the schema's column order; the "Name" column
        ' receives the kanji names.
        dt.Rows.Add(1D, 1D, "E001", "ヤマダ タロウ", "山田 太郎")
        dt.Rows.Add(1D, 2D, "E002", "スズキ ハナコ", "鈴木 花子")

        Using rpt As New TellaNex.Personal.Employee.Reports.EmployeeList()
            rpt.SetDataSource(dt)
            Using viewer As New TellaNex.Common.Forms.ReportViewer()
                viewer.crvReportViewer.ReportSource = rpt
                viewer.Show()
                ' Lets pending window messages run after Show, before the viewer's grids are
                ' inspected.
                Application.DoEvents()

                ' Single() throws unless the viewer holds exactly one grid.
                Dim grid As DataGridView = Grids(viewer).Single()
                Assert.Equal(2, grid.RowCount)
                Assert.Equal("山田 太郎", grid.Rows(0).Cells("Name").Value)
                Assert.Equal("鈴木 花子", grid.Rows(1).Cells("Name").Value)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeManagementTable_ShowsEveryTableOfTheDataSet()
        Dim ds As New TellaNex.Personal.Employee.Reports.DataSet1()
        ' Rows.Add returns the new DataRow, so Photo can be set after the positional values.
        Dim employee As DataRow = ds.Tables(0).Rows.Add(1D, 1D, "E001")
        employee("Photo") = New Byte() {1, 2, 3}   ' 画像として読めない写真でも止まらない
        ds.Tables(1).Rows.Add(1D, 1D, "普通自動車免許")
        ' A row with only two values leaves its other columns null.
        ds.Tables(1).Rows.Add(1D, 1D)

        Using rpt As New TellaNex.Personal.Employee.Reports.EmployeeManagementTable()
            rpt.SetDataSource(ds)
            Using viewer As New TellaNex.Common.Forms.ReportViewer()
                viewer.crvReportViewer.ReportSource = rpt
                viewer.Show()
                Application.DoEvents()

                Dim shown As List(Of DataGridView) = Grids(viewer)
                ' There must be one grid per table. Row counts are compared index by index, so
                ' grid order must follow table order.
                Assert.Equal(ds.Tables.Count, shown.Count)
                For i As Integer = 0 To ds.Tables.Count - 1
                    Assert.Equal(ds.Tables(i).Rows.Count, shown(i).RowCount)
                Next
            End Using
        End Using
    End Sub

End Class
