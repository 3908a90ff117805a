Imports System.Windows.Markup
Imports ZENDANIA.PM.Framework.Formatting
Imports PM.Components
Imports PM.Components.AVW
Imports PM.Components.Bll.Helpers
Imports PM.Components.Bll.ServiceContract
Imports PM.Components.PriceEstimate
Imports BRANODEX.Domain
Imports BRANODEX.Domain.Interface
Imports BRANODEX.Domain.Mapping
Imports PM.Framework.Configuration
Imports PM.Framework.Wpf
Imports PM.Framework.Wpf.Command
Imports SortableWPFGridView
Imports PM.ServiceModel

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow

	Inherits System.Windows.Window
	Implements System.Windows.Markup.IComponentConnector, System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IStyleConnector
	
	

End Class
End Namespace
