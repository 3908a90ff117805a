Partial Public Class ProgressWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector

End Class
