Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2

    Inherits Window
    Implements INotifyPropertyChanged
End Class
End Namespace
