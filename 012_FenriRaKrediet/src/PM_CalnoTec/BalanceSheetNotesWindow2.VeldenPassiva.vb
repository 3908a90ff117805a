' Declares the controls for the equity and liabilities half of a WPF balance-sheet window as
' fields of one partial class, so any other part of that class can read and set them by name. The
' fields run in balance-sheet order: equity, provisions, noncurrent liabilities, current
' liabilities, and then the grand total. Each line item is a TextBox, and most groups also have
' Button fields. Every field is Friend WithEvents, so any Handles-clause handler for it is bound
' to whichever control instance the field currently holds.
Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

    ''' <summary>
    ''' WithEvents means that assigning a different Button to this field detaches Handles-clause
    ''' handlers from the old instance and attaches them to the new one. Until it is assigned the
    ''' field is Nothing, and touching its members throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As Button
    Friend WithEvents txtResultForTheYear As TextBox
    Friend WithEvents txtEquity As TextBox
    ''' <summary>
    ''' The Info fields are TextBlock rather than TextBox, so they show text only and give the user
    ''' nothing to edit.
    ''' </summary>
    Friend WithEvents txtInfoNoncontrollingInterest As TextBlock
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As Button
    Friend WithEvents txtNoncontrollingInterest As TextBox
    Friend WithEvents txtInfoEquityGroup As TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As Button
    Friend WithEvents txtEquityGroup As TextBox
    ''' <summary>
    ''' In the provisions group, three component boxes come before txtProvisions, which follows its
    ''' parts as the group figure.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As Button
    Friend WithEvents txtProvisionPensionObligations As TextBox
    Friend WithEvents txtProvisionTaxLiabilities As TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As Button
    Friend WithEvents txtProvisionsOther As TextBox
    Friend WithEvents txtProvisions As TextBox
    ''' <summary>
    ''' The noncurrent block ends with txtLiabilitiesNoncurrent. Pension and tax payables here have
    ''' no specification Button of their own.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents txtPayablesOtherRelatedPartiesNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtPayablesCreditInstitutionsNoncurrent As TextBox
    Friend WithEvents txtPensionPayablesNoncurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherNoncurrent As TextBox
    Friend WithEvents txtLiabilitiesNoncurrent As TextBox
    ''' <summary>
    ''' The current block mirrors the noncurrent one and adds trade, construction, advance, dividend
    ''' and accrual items before it closes with txtLiabilitiesCurrent.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As Button
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As Button
    Friend WithEvents txtTradePayablesCurrent As TextBox
    Friend WithEvents txtConstructionContractsLiabilities As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchulden As Button
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtPensionPayablesCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As TextBox
    Friend WithEvents txtDividendsPayables As TextBox
    Friend WithEvents txtAccrualsAndDeferredIncomeCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherCurrent As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    ''' <summary>
    ''' txtEquityAndLiabilities comes after every group as the figure for the whole side.
    ''' </summary>
    Friend WithEvents txtEquityAndLiabilities As TextBox
    ''' <summary>
    ''' The last two Buttons are for navigation, not for any line item.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button

End Class
End Namespace
