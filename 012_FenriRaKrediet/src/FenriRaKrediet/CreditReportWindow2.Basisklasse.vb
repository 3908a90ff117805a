Imports System.Windows
Imports System.Windows.Controls
Imports SortableWPFGridView

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window

End Class
End Namespace
