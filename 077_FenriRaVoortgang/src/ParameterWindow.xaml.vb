Imports System.Windows.Controls

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "UI Controls"
#End Region
End Class
