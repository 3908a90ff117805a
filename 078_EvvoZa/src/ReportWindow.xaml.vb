' Code-behind class for a report window, with no members of its own.
Imports System.Windows.Interop

Public Class ReportWindow

End Class
