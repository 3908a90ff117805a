Imports System.Windows.Controls

Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this panel; reassigning it rewires those handlers.
    ''' </summary>
    Friend WithEvents ContentWrapPanel As WrapPanel
End Class
