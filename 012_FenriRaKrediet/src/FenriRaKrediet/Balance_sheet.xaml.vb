Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Class CreditReportWindow2
    Inherits Window

End Class
End Namespace
