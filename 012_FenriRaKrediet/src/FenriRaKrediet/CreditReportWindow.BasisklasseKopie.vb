Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

End Class
End Namespace
