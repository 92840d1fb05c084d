' 帳票レイアウト SectionApplicationEmployeeList.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Public Class SectionApplicationEmployeeList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
