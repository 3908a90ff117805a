Imports BRANODEX.Services
Imports ObviTra.clsTools
Imports BRANODEX.Configuration
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Partial Class LeaveRequestWindow
    Inherits System.Windows.Window

End Class
