' 帳票レイアウト EmployeeList.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Public Class EmployeeList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
