Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

End Class
End Namespace
