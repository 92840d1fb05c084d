' 帳票レイアウト LetterOfAppointment.rpt は欠落しているため、データは CrystalReportViewer の代用品が表で表示する。
Public Class LetterOfAppointment
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
