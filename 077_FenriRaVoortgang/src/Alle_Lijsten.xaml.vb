Imports BRANODEX

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

End Class
