Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3

    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

End Class
End Namespace
