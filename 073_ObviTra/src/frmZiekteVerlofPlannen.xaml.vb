Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

End Class
