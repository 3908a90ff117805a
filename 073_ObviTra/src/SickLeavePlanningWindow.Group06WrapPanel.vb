' Adds a wrap panel field to the partial window class.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class SickLeavePlanningWindow
    Inherits Window

    ''' <summary>
    ''' WithEvents lets Handles clauses catch this panel's events.
    ''' </summary>
    Friend WithEvents Group06WrapPanel As WrapPanel
End Class
