Namespace FenriRaKrediet

    Partial Public Class BalanceSheetNotesWindow3
        Inherits System.Windows.Window

    End Class

End Namespace
