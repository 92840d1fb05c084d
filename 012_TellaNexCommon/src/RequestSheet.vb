' 帳票レイアウト RequestSheet.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Namespace Reports

    Public Class RequestSheet
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
    End Class

End Namespace
