Imports System.Windows

' The nine per-year credit-report windows that the App opens by -f. Their bodies (the partial files named in
' App.vbproj under "The bodies of the nine year windows") join these declarations in the krediet-windows step,
' which removes this file.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4 : Inherits Window : End Class
Partial Public Class AnnualReportWindow : Inherits Window : End Class
Partial Public Class CreditReportWindow4 : Inherits Window : End Class
Partial Public Class BalanceSheetNotesWindow3 : Inherits Window : End Class
End Namespace
