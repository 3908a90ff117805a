Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

End Class
End Namespace
