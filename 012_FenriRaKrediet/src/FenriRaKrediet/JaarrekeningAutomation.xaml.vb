Imports System.Windows
Imports System.Windows.Controls
Imports SortableWPFGridView
Namespace FenriRaKrediet
Partial Class CreditReportWindow3
    Inherits Window

End Class
End Namespace
