' 帳票レイアウト SituationConfirmList.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Public Class SituationConfirmList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
