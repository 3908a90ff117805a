Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

End Class
