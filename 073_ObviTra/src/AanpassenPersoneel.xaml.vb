Imports System.Windows

Partial Class LeaveBookingWindow
    Inherits Window

End Class
