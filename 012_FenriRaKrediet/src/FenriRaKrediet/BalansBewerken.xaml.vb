' Declares one part of a partial WPF window class: the controls the window works with. There are
' text boxes for amounts, text blocks for information text and buttons, each held in a Friend
' WithEvents field. No logic runs here. The fields only give the rest of the class typed access to
' the controls. Because they are WithEvents, methods of the class can attach to their events with
' Handles clauses, and assigning a new control to a field moves those handlers to it.
Imports FenriRaKrediet
Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each field is Nothing until a control is assigned to it, so reading a member such as Text
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents txtRetainedEarnings As TextBox
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach this button, as it does for every
    ''' field here, not only the window itself.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As Button
    Friend WithEvents txtResultForTheYear As TextBox
    Friend WithEvents txtEquity As TextBox
    ''' <summary>
    ''' The TextBlock fields, unlike the TextBox fields, show text that the user cannot edit
    ''' directly.
    ''' </summary>
    Friend WithEvents txtInfoNoncontrollingInterest As TextBlock
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As Button
    Friend WithEvents txtNoncontrollingInterest As TextBox
    Friend WithEvents txtInfoEquityGroup As TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As Button
    Friend WithEvents txtEquityGroup As TextBox
    ''' <summary>
    ''' Buttons are declared next to the text boxes they appear to belong to, but the declarations
    ''' themselves create no link between a button and a box.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As Button
    Friend WithEvents txtProvisionPensionObligations As TextBox
    Friend WithEvents txtProvisionTaxLiabilities As TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As Button
    Friend WithEvents txtProvisionsOther As TextBox
    Friend WithEvents txtProvisions As TextBox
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
    Friend WithEvents txtAccrualsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherCurrent As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    ''' <summary>
    ''' This is an ordinary TextBox like the item fields, so its type alone does not stop a user
    ''' from typing into it.
    ''' </summary>
    Friend WithEvents txtEquityAndLiabilities As TextBox
    ''' <summary>
    ''' This is a WithEvents field like the others, so assigning it a new Button detaches any
    ''' Handles-bound handler from the old instance and attaches it to the new one.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarTallano As Button
End Class
End Namespace
