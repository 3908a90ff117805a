Partial Public Class ProgressWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, Windows.Markup.IStyleConnector

End Class
