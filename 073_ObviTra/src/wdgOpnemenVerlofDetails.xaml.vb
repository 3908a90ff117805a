Partial Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this partial class handle these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents month11Label As Global.System.Windows.Controls.Label
    Friend WithEvents month12Grid As Global.System.Windows.Controls.Grid
    Friend WithEvents month12Label As Global.System.Windows.Controls.Label

End Class
