Imports System.Windows.Controls

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

#Region "Members"

#End Region

End Class
