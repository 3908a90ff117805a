Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Threading
Imports BRANODEX.Domain
Imports PM.QueryObjects
Imports BRANODEX.Services
Imports BRANODEX.Services.Messaging
Imports BRANODEX.Domain.interfaces

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged


#Region " Controls "
#End Region 'Controls


End Class
End Namespace
