Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ChecklistWindow
    Inherits Window

End Class
