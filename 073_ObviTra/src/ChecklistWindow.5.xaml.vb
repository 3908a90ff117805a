Imports System.Windows

Partial Public Class ChecklistWindow
    Inherits Window

End Class
