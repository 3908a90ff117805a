Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports BRANODEX.Controls
Imports FenriRaKrediet.ModTypes
Imports FenriRaKrediet.ModGlobalFunctions
Imports FenriRaKrediet.ModGlobalVariables
Imports FenriRaKrediet.classes
Imports FenriRaKrediet.classes.dao

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window
    Implements Markup.IComponentConnector, IStyleConnector

    ''' <summary>
    ''' From here on, sections hold a Grid of entry boxes plus a total box instead of a list view.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Controls.Primitives.Popup
    ''' <summary>
    ''' Every section is declared in the same order: its Popup, then its Grid, then its entry boxes,
    ''' then its total box or boxes. Keeping new fields in that order makes it easy to see which
    ''' boxes belong to which popup.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As Grid
    ''' <summary>
    ''' These fields are declared WithEvents, so any Handles clause that names one attaches when the
    ''' field is assigned. Assigning a different TextBox to the field moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents txtConstructionInProgress As TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As TextBox
    ''' <summary>
    ''' This section has the same shape as the one above: two entry boxes and then a single total.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As Grid
    Friend WithEvents txtOtherSecuritiesNotListedOnStockMarket As TextBox
    Friend WithEvents txtOtherSecuritiesListedOnStockMarket As TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As TextBox
    ''' <summary>
    ''' This section is the only one here with several totals. Its Grid holds the four groups
    ''' described below, and each group ends with its own total box.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansParticipantenEnMaatschappijen As Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansParticipantenEnMaatschappijen As Grid
    ''' <summary>
    ''' There are four groups here: shareholder and participating-interest receivables (non-current,
    ''' then current) and payables (non-current, then current). Totaal1 to Totaal4 follow that same
    ''' order.
    ''' </summary>
    Friend WithEvents txtReceivablesShareholdersNonCurrent As TextBox
    Friend WithEvents txtReceivablesParticipatingInterestsNonCurrent As TextBox
    ''' <summary>
    ''' Totaal1 closes the first group, so it pairs with the two non-current receivable boxes just
    ''' above it.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal1 As TextBox
    Friend WithEvents txtReceivablesShareholdersCurrent As TextBox
    Friend WithEvents txtReceivablesParticipatingInterestsCurrent As TextBox
    ''' <summary>
    ''' Totaal2 pairs with the two current receivable boxes above it.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal2 As TextBox
    Friend WithEvents txtPayablesToReceivablesShareholdersNonCurrent As TextBox
    Friend WithEvents txtPayablesParticipatingInterestsNonCurrent As TextBox
    ''' <summary>
    ''' Totaal3 closes the non-current payables pair.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal3 As TextBox
    Friend WithEvents txtPayablesToReceivablesShareholdersCurrent As TextBox
    Friend WithEvents txtPayablesParticipatingInterestsCurrent As TextBox
    ''' <summary>
    ''' Totaal4 closes the current payables pair and is the last box of this section.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal4 As TextBox
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Controls.Primitives.Popup
    ''' <summary>
    ''' This Grid holds more entry boxes than any other section here: seven, ordered as described
    ''' below.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As Grid
    ''' <summary>
    ''' The thirty, sixty, ninety and above-ninety day boxes come before the nominal, intercompany
    ''' and provisions boxes. The section total comes last.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As TextBox
    Friend WithEvents txtTradeReceivablesNominal As TextBox
    Friend WithEvents txtIntercompanyTradeReceivables As TextBox
    Friend WithEvents txtProvisionsTradeReceivables As TextBox
    ''' <summary>
    ''' This section has one total for all seven entry boxes, not a total for each sub-group.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal As TextBox
    ''' <summary>
    ''' This section holds three share-type boxes and one total.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As Grid
    Friend WithEvents txtOrdinaryShares As TextBox
    Friend WithEvents txtPriorityShares As TextBox
    Friend WithEvents txtPreferentShares As TextBox
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As TextBox
    ''' <summary>
    ''' This section holds two provision boxes, operational and not operational, followed by one
    ''' total.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As Grid
    Friend WithEvents txtOtherOperationalProvisions As TextBox
    Friend WithEvents txtOtherNotOperationalProvisions As TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As TextBox
    ''' <summary>
    ''' This Popup begins a seventh section, following the same Popup-first order as the six
    ''' sections above.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As Controls.Primitives.Popup
End Class
End Namespace
