' Declares the control fields of a WPF window partial class, grouped by popup: choosing the
' current and previous year and period for a new client, explaining a reporting period that
' differs from annual, and balance-sheet explanations with banking and business-asset subgroups.
' Each field is Friend WithEvents. Methods of the class can therefore attach to its events with
' Handles clauses, and code in the same assembly can reach it. The declarations assign nothing, so
' every field is Nothing until it is set. Touching a member before then throws a
' NullReferenceException.
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

#Region "PopupNieuwKlant"

    ''' <summary>
    ''' Current and previous selections each use a year ComboBox paired with a period ComboBox. Keep
    ''' the two pairs symmetric if one of them changes.
    ''' </summary>
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As ComboBox
    ''' <summary>
    ''' If another Button is assigned to a WithEvents field, Handles-based handlers detach from the
    ''' old control and attach to the new one.
    ''' </summary>
    Friend WithEvents cmdPopupNieuwBevestigen As Button

#End Region

#Region "Algemeen - FinancialReportingPeriodDifferentThanAnnual"

    ''' <summary>
    ''' The Popup and its Grid hold two TextBlock/TextBox pairs, one for the reason and one for the
    ''' impact on comparatives.
    ''' </summary>
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As Popup
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As Grid
    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualReason As TextBlock
    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualReason As TextBox
    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualImpactComparatives As TextBlock
    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives As TextBox

#End Region

#Region "Toelichting - Balans"

    Friend WithEvents PopupToelichtingBalans As Popup
    ''' <summary>
    ''' The list view uses the SortableListView type from SortableWPFGridView rather than a plain
    ''' ListView. Code that casts it or reads its columns must use that type.
    ''' </summary>
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As TextBlock

#Region "Bancair"

    ''' <summary>
    ''' Each banking popup repeats the same trio: a Popup, a SortableListView and two title
    ''' TextBlocks.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As Popup
    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVorderingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As TextBlock

#End Region

#Region "Bedrijfsportefeuille"

    ''' <summary>
    ''' Unlike the banking popups, these popups each use a Grid of input TextBoxes instead of a list
    ''' view.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As Grid
    Friend WithEvents txtConstructionInProgress As TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As TextBox
    ''' <summary>
    ''' The value in this total box is separate from the two component boxes above it. Nothing
    ''' declared here links them.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As TextBox

    Friend WithEvents PopupToelichtingBalansInvesteringenMva As Popup
    Friend WithEvents grdPopupToelichtingBalansInvesteringenMva As Grid
    Friend WithEvents txtReplacementPurchasePropertyPlantAndEquipment As TextBox
    Friend WithEvents txtExpansionPurchasePropertyPlantAndEquipment As TextBox
    Friend WithEvents txtPurchasePropertyPlantAndEquipment As TextBox

    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As Grid
    Friend WithEvents txtSecuritiesListed As TextBox
    Friend WithEvents txtSecuritiesNonListed As TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As TextBox

    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As Grid
    Friend WithEvents txtTradeReceivablesNominal As TextBox
    Friend WithEvents txtTradeReceivablesIntercompany As TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As TextBox
    ''' <summary>
    ''' Trade receivables has three total boxes. Their numbering does not follow their declaration
    ''' order, because Totaal2 is declared after the ageing boxes.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal3 As TextBox
    ''' <summary>
    ''' Ageing buckets for thirty, sixty and ninety days and above ninety days.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As TextBox

    ''' <summary>
    ''' Share capital has three share-type TextBoxes and, unlike the popups above, no total box.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As Grid
    Friend WithEvents txtOrdinaryShares As TextBox
    Friend WithEvents txtPriorityShares As TextBox
    Friend WithEvents txtPreferentShares As TextBox

#End Region

#End Region

End Class
End Namespace
