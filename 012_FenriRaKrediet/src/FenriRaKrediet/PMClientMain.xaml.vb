' Declares the named controls of a WPF window for entering credit-report data, each as a field the
' window's code can reach by name. Most controls are grouped under Popup elements, most with their
' own Grid, covering a new-client setup dialog and breakdowns that explain balance-sheet items.
' Implementing IComponentConnector and IStyleConnector means the class supplies the Connect
' methods that WPF calls while loading the window's markup, which assign each field to its
' element; until then every field is Nothing.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Every field is Friend WithEvents, so any Handles clause naming it stays with the field when
    ''' a different control is assigned to it.
    ''' </summary>
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Info-prefixed TextBlocks, here and in the reporting-period popup, are declared directly
    ''' before the TextBox whose name matches theirs without the Info part.
    ''' </summary>
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The new-client popup offers a checkbox, combos for a basis type and for a current and a
    ''' previous year-and-period pair, and one confirm button.
    ''' </summary>
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The fixed-asset breakdown has two component amounts followed by a Totaal box, the same
    ''' component-then-total layout the securities popup repeats.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Grid
    Friend WithEvents txtConstructionInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid
    Friend WithEvents txtSecuritiesOtherNotListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesOtherListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid
    ''' <summary>
    ''' Trade receivables carry three totals: Totaal1 follows the nominal, intercompany and bad-debt
    ''' provision boxes, Totaal3 comes next, and Totaal2 follows the ageing buckets, so the
    ''' numbering does not match declaration order.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesIntercompany As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal3 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The ageing buckets are declared in ascending order: 30, 60, 90 and above 90 days.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Among these fields, the share-capital popup declares only its Popup and Grid.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid
End Class
End Namespace
