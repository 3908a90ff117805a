Imports System.ComponentModel
Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Domain.Biz
Imports BRANODEX.CompositeControls.Common.Classes
Imports BRANODEX.CompositeControls.Common.Dialogs
Imports BRANODEX.CompositeControls.Controls
Imports Microsoft.Win32

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged
    Implements Windows.Markup.IComponentConnector
    Implements Windows.Markup.IStyleConnector

End Class
End Namespace
