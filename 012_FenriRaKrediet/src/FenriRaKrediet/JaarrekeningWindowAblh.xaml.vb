Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports BRANODEX.Configuration
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Controls.NumericTextBox
Imports BRANODEX.CompositeControls
Imports System.Data.Entity

Namespace FenriRaKrediet
    Partial Public Class CreditReportWindow2
        Inherits Window
        Implements INotifyPropertyChanged

    End Class
End Namespace
