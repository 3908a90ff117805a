Imports BRANODEX.Services.FiscaleBerekeningService
Imports BRANODEX.Services.ServiceContracts
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4

    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

End Class
End Namespace
