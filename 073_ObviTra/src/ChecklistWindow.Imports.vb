#Region "Imports"
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
#End Region

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

End Class
