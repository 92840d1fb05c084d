' Crystal Reports の代用品(本物のレンダラはここでは動かない)。各帳票クラスの基底。
Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' Empty here; the library's class adds resource-name members for embedded reports.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
