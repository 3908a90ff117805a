Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

#Region "Fields"

#End Region

End Class
End Namespace
