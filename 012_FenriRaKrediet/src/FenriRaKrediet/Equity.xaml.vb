' Declares the controls of a partial WPF Window class and no behaviour, since the Methods region
' is empty. Because the class is Partial, logic that reads or fills these controls can come from
' other declarations of the same class. Each field is Friend WithEvents, so event handlers in the
' class can bind to it with Handles clauses, and other code in the same assembly can reach the
' control directly. The System.Windows.Controls import lets Button, TextBox, TextBlock, ComboBox,
' Grid, Image and Primitives.Popup be named without full qualification.
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

#Region "Members"
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches any
    ''' Handles-bound handlers from the old instance and attaches them to the new one. Until a field
    ''' is assigned it is Nothing, and no Handles-bound event can fire for it.
    ''' </summary>
    Friend WithEvents cmdDirectors As Button
    Friend WithEvents txtNumberOfPartnersInFTEs As TextBox
    Friend WithEvents cmdPartners As Button
    Friend WithEvents cmdSupervisoryDirectors As Button
    Friend WithEvents txtInfoDescriptionOfEventAfterBalanceSheetDate As TextBlock
    Friend WithEvents txtDescriptionOfEventAfterBalanceSheetDate As TextBox
    Friend WithEvents txtInfoExplanationOfAmountOfEstimatedFinancialEffectOfEventAfterBalanceSheetDate As TextBlock
    Friend WithEvents txtExplanationOfAmountOfEstimatedFinancialEffectOfEventAfterBalanceSheetDate As TextBox
    Friend WithEvents txtInfoTrueAndFairViewDisclosures As TextBlock
    Friend WithEvents txtTrueAndFairViewDisclosures As TextBox
    ''' <summary>
    ''' Popup lives in the Primitives sub-namespace of System.Windows.Controls, which is why the
    ''' file-level import makes the short form Primitives.Popup resolvable.
    ''' </summary>
    Friend WithEvents PopupKlantGegevens As Primitives.Popup
    Friend WithEvents txtKlantNaam As TextBlock
    Friend WithEvents imgExport4 As Image
    Friend WithEvents txtKlantInfo As TextBox
    Friend WithEvents txtRelatieID1 As TextBlock
    Friend WithEvents PopupNieuw As Primitives.Popup
    Friend WithEvents txtInfoPopupNieuwKlantKiesKlant As TextBlock
    Friend WithEvents cmbPopupNieuwKlant As ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As ComboBox
    Friend WithEvents cmdPopupNieuwBevestigen As Button
    Friend WithEvents PopupToelichtingBalans As Primitives.Popup
    ''' <summary>
    ''' The type of this field comes from the SortableWPFGridView namespace rather than the standard
    ''' WPF controls, so its members are those of that SortableListView.
    ''' </summary>
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As TextBlock
    ''' <summary>
    ''' Each of these popups is declared next to a Grid field and a run of text boxes. That grouping
    ''' is by declaration order only, and the declarations themselves create no parent-child link
    ''' between the controls.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansGestortEnOpgevraagdKapitaal As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansGestortEnOpgevraagdKapitaal As Grid
    Friend WithEvents txtInfoIssuedCapitalDisclosures As TextBlock
    Friend WithEvents txtIssuedCapitalDisclosures As TextBox
    Friend WithEvents txtAmountOfShareCapitalForClassOfOrdinaryShareCapital As TextBox
    Friend WithEvents txtChangesInShareCapitalOrdinaryShares As TextBox
    Friend WithEvents txtAmountOfShareCapitalForClassOfPreferenceShareCapital As TextBox
    Friend WithEvents txtChangesInShareCapitalPreferenceShares As TextBox
    Friend WithEvents txtShareCapitalPriorityShares As TextBox
    Friend WithEvents txtShareCapitalPrioritySharesChangesTotal As TextBox
    Friend WithEvents txtInfoPurchaseSaleOfTreasurySharesDisclosures As TextBlock
    Friend WithEvents txtPurchaseSaleOfTreasurySharesTreasuryShares As TextBox
    Friend WithEvents txtPurchaseSaleOfTreasurySharesDisclosures As TextBox
    Friend WithEvents txtInfoSubscribedCapitalDisclosures As TextBlock
    Friend WithEvents txtSubscribedCapitalDisclosures As TextBox
    Friend WithEvents txtInfoIssuanceKindDividendsEquityParent As TextBlock
    Friend WithEvents txtIssuanceKindDividendsEquityParent As TextBox
    Friend WithEvents PopupToelichtingBalansAndereWettelijkeReserves As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAndereWettelijkeReserves As Grid
    Friend WithEvents txtInfoOtherLegalStatutoryDisclosures As TextBlock
    Friend WithEvents txtOtherLegalStatutoryDisclosures As TextBox
    Friend WithEvents txtTransactionCostsIssuanceSharesOtherLegalReserves As TextBox
    Friend WithEvents txtContributionKindOtherLegalReserves As TextBox
    Friend WithEvents txtNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves As TextBox
    Friend WithEvents txtResearchDevelopmentOtherLegalReserves As TextBox
    Friend WithEvents txtDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves As TextBox
    Friend WithEvents txtExchangeDifferenceEquityEuroOtherLegalReserves As TextBox
    Friend WithEvents txtNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves As TextBox
    Friend WithEvents txtTranslationDifferenceForeignSubsidiariesOtherLegalReserves As TextBox
    Friend WithEvents txtLoansPurchasesTreasurySharesOtherLegalReserves As TextBox
    Friend WithEvents txtbank_OtherLegalReserves As TextBox
    ''' <summary>
    ''' The total is a plain TextBox. No code in this class body sums the reserve boxes above into
    ''' it, so its Text holds whatever is assigned to it.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansAndereWettelijkeReservesTotaal As TextBox
#End Region

#Region "Methods"
#End Region

End Class
End Namespace
