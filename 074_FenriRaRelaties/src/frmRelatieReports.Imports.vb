Imports System.Windows.Controls
Imports PM.PM
Imports PM.Views

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

End Class
