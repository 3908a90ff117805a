' Adds two wrap panel fields declared WithEvents, so Handles clauses can bind their events.
Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

    Friend WithEvents Section2WrapPanel As System.Windows.Controls.WrapPanel
    Friend WithEvents Section3WrapPanel As System.Windows.Controls.WrapPanel

End Class
