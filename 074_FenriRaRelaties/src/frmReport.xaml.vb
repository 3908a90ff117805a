Imports System.Windows
Imports Microsoft.Reporting.WinForms

Partial Public Class ReportWindow

End Class
