Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

End Class
