Partial Public Class ProgressWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

End Class
