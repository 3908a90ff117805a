Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

End Class
