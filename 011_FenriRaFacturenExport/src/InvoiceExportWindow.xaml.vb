Imports System.Windows.Data
Imports PM.CustomFunctions
Imports SortableWPFGridView
Imports PM.AppFunctions

Partial Public Class InvoiceExportWindow
	Inherits System.Windows.Window

	Private bBeheerder As Boolean
	Private sPersoneelsID As String
	Private ReadOnly PMfunctie As BRANODEX.Functies

	' Parameters Tab 1, Selecteren

	' Parameters Tab 2, Exporteren
	' Variable for Grouping Invoice listview

	' Export Array parameters
	Private sDebiteurArray() As String				' Do to computing reasons we need a separate array for debtor information

	' Parameters Export counter

	' Parameters Rapporten

End Class
