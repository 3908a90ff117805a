' Declares the named WPF controls of a balance-sheet notes window as fields: buttons, text boxes,
' text blocks, combo boxes, a check box, grids, popups and sortable list views. The class
' implements IComponentConnector and IStyleConnector, whose Connect methods WPF calls with each
' element's connection id while XAML loads. That is how fields like these are normally set. Until
' then each field holds Nothing. Every field is WithEvents, so handlers attach through Handles
' clauses and move with the field when it is reassigned.
Imports System.Windows.Controls.Primitives

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly, not only from this
    ''' class. WithEvents means reading the field goes through a property, so assigning a new
    ''' control unhooks Handles-bound handlers from the old one.
    ''' </summary>
    Friend WithEvents cmdDirectorsSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The count is held as raw text, so any numeric use must parse it and decide what to do with
    ''' an empty or non-numeric entry.
    ''' </summary>
    Friend WithEvents txtNumberOfDirectorsInFTEs As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Fields prefixed txtInfo are TextBlocks placed beside a matching TextBox or Button. They
    ''' display text only and take no input.
    ''' </summary>
    Friend WithEvents txtInfoNumberOfPartnersInFTEs As System.Windows.Controls.TextBlock
    Friend WithEvents cmdPartnersSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfPartnersInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Popup can be written without a namespace only because of the Primitives import at the top.
    ''' </summary>
    Friend WithEvents PopupNieuw As Popup
    ''' <summary>
    ''' The controls down to cmdPopupNieuwBevestigen form one group. It has a check box, two text
    ''' blocks, five combo boxes in a current and previous pairing, and one button.
    ''' </summary>
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    ''' <summary>
    ''' The popup's content is reached through its own Grid field, so code can work with the grid
    ''' directly instead of the popup's Child.
    ''' </summary>
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As Popup
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each of the four Toelichting balance popups follows one shape. There is a Popup, a
    ''' SortableListView and two title TextBlocks, declared in that order.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalans As Popup
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As Popup
    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVorderingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This popup and the next two each pair a Grid with input text boxes. The first two of these
    ''' popups also have a Totaal text box.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Grid
    Friend WithEvents txtConstructionInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid
    Friend WithEvents txtSecuritiesOtherNotListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesOtherListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid
    ''' <summary>
    ''' This is the last declared field. The Handelsvorderingen popup so far has its grid and one
    ''' text box here.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
End Class
End Namespace
