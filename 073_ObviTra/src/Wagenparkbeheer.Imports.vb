Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Shapes

Partial Public Class CompanyCarWindow
    Inherits Window

End Class
