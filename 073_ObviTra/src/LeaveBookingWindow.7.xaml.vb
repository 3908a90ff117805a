Imports System.Windows.Controls

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

End Class
