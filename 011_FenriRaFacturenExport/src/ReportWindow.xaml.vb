Imports Microsoft.Reporting.WinForms

Partial Public Class ReportWindow
    Inherits System.Windows.Window

End Class
