Imports System
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

#Region "CODE VOOR CONTROLES"

#Region "TAB WERKMAPVORM"

#End Region

#End Region

End Class
End Namespace
