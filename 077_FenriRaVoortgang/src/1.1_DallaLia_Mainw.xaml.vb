Imports System.Windows.Controls

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

End Class
