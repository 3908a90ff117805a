Namespace FenriRaKrediet
    Partial Public Class BalanceSheetNotesWindow2
        Inherits System.Windows.Window

    End Class
End Namespace
