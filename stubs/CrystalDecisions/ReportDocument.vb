' Crystal Reports の代用品(本物のレンダラはここでは動かない)。帳票のデータを持つだけで、印刷・出力はしない。
Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' 帳票。SetDataSource で渡されたデータをそのまま(参照で)持ち、CrystalReportViewer が表示する。
    ''' データの破棄は呼出元が行う。
    ''' </summary>
    Public Class ReportDocument
        Implements IDisposable

        Private m_dataSource As Object

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            m_dataSource = dataSet
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            m_dataSource = dataTable
        End Sub

        ''' <summary>
        ''' 表示する表(DataSet なら全テーブルを順に)。
        ''' </summary>
        Friend Function GetTables() As DataTable()
            If TypeOf m_dataSource Is DataSet Then
                Dim ds As DataSet = DirectCast(m_dataSource, DataSet)
                Dim tables(ds.Tables.Count - 1) As DataTable
                ds.Tables.CopyTo(tables, 0)
                Return tables
            ElseIf TypeOf m_dataSource Is DataTable Then
                Return New DataTable() {DirectCast(m_dataSource, DataTable)}
            End If
            Return New DataTable() {}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only drops the data here; the library's ReportDocument also releases its loaded
            ' report.
            m_dataSource = Nothing
        End Sub

    End Class

End Namespace
