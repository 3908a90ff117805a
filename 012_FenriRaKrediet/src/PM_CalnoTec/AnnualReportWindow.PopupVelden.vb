' Declares the control fields of AnnualReportWindow, a WPF window whose other partial parts hold
' its logic. The fields form three kinds of set: an inline Grid of caption TextBlocks paired with
' editable TextBoxes; Popups that each carry a SortableListView with two title TextBlocks; and
' Popups that carry a Grid of TextBox fields ending in a total field. Every field is Friend
' WithEvents, so a method in the class with a Handles clause on one of them is wired to whichever
' control object that field currently holds.
Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Grid for the management report and future-development text pairs; each txtInfo TextBlock
    ''' pairs by name with the TextBox that has the same name without Info.
    ''' </summary>
    Friend WithEvents grdPopupAlgemeenJaarverslag As System.Windows.Controls.Grid

    ''' <summary>
    ''' These fields start as Nothing. Assigning one detaches its Handles-bound handlers from the
    ''' old control and attaches them to the new one, so reassigning a field changes which control
    ''' raises those events.
    ''' </summary>
    Friend WithEvents txtInfoManagementReport As System.Windows.Controls.TextBlock

    Friend WithEvents txtManagementReport As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopments As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopments As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsExpectations As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsExpectations As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsResearchAndDevelopment As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsResearchAndDevelopment As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsExceptionalEvents As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsExceptionalEvents As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsInvestments As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsInvestments As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsFinancing As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsFinancing As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsStaffing As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsStaffing As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability As System.Windows.Controls.TextBlock

    Friend WithEvents txtFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability As System.Windows.Controls.TextBox

    ''' <summary>
    ''' A Popup renders its content only while its IsOpen property is True.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup

    ''' <summary>
    ''' SortableListView comes from the SortableWPFGridView namespace, not from WPF itself. The
    ''' three Bancair popups that follow repeat this set of a Popup, a list and two title
    ''' TextBlocks.
    ''' </summary>
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVorderingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' From here on, the popups use a Grid of text fields instead of a list view, and each set
    ''' closes with a field whose name ends in Totaal.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid

    Friend WithEvents txtInfoOtherSecuritiesDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtOtherSecuritiesDisclosure As System.Windows.Controls.TextBox

    ''' <summary>
    ''' The listed and not-listed securities fields are plain TextBoxes, so any amount they hold
    ''' arrives as text and has to be parsed by the code that reads them.
    ''' </summary>
    Friend WithEvents txtOtherSecuritiesNotListedOnStockMarket As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherSecuritiesListedOnStockMarket As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid

    ''' <summary>
    ''' The four ageing buckets, from thirty days to above ninety, are declared in ascending order
    ''' ahead of the nominal, intercompany and provisions fields.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox

    Friend WithEvents txtIntercompanyTradeReceivables As System.Windows.Controls.TextBox

    Friend WithEvents txtProvisionsTradeReceivables As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This total is typed as a TextBox like the inputs, so nothing in its declaration makes it
    ''' read-only; that depends on how the control is configured.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Unlike the trade receivables popup, this one has a disclosure caption and text pair ahead of
    ''' its share-class fields.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid

    Friend WithEvents txtInfoShareCapitalDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtShareCapitalDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox

    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox

    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox

End Class
End Namespace
