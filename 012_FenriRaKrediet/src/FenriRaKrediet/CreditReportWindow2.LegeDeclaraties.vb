Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Imports BRANODEX.CompositeControls

Imports BRANODEX.Domain
Imports BRANODEX.Domain.Finance
Imports BRANODEX.Services.Finance

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Declarations"

#End Region

End Class
End Namespace
