Imports BRANODEX
Imports PM.ExceptionManagement
Imports PM.ReportingHelper
Imports System.Windows.Threading
Imports Microsoft.Reporting.WinForms

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

End Class
