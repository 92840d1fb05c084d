' 帳票レイアウト EmployeeManagementTable.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Public Class EmployeeManagementTable
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
