Imports BRANODEX.CompositeControls

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

End Class
