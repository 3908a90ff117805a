Namespace FenriRaKrediet

Partial Public Class CreditReportWindow2

    Inherits System.Windows.Window



End Class
End Namespace
