Imports System.Windows.Controls

Namespace FenriRaKrediet

Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

End Class
End Namespace
