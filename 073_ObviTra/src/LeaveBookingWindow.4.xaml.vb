Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

End Class
