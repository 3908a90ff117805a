Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged
End Class
End Namespace
