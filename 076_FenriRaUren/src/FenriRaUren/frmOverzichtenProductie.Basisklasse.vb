Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow

    Inherits System.Windows.Window

End Class
End Namespace
