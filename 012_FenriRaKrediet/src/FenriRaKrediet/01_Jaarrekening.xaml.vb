' Declares Friend fields for a WPF window class that hold its text boxes, buttons, a tab item, a
' stack panel, two radio buttons and a scroll viewer. Each field is declared WithEvents, so any
' method of the class that names it in a Handles clause is hooked to that control's events.
' Reassigning a field moves those hooks to the new control object. The fields start as Nothing, so
' reading one before it is assigned throws a NullReferenceException. Friend access lets code
' anywhere in the same assembly reach the controls directly.
Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' A TextBox exposes its content only as a String, so reading any of these amounts as a number
    ''' requires parsing its Text first.
    ''' </summary>
    Friend WithEvents txtResultForTheYear As TextBox
    Friend WithEvents txtEquity As TextBox
    ''' <summary>
    ''' Button fields raise Click, and because they are WithEvents a method with a Handles clause on
    ''' the field receives it without any AddHandler call.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As Button
    Friend WithEvents txtAnnuityReservePensionProvision As TextBox
    Friend WithEvents txtStandingRightProvision As TextBox
    Friend WithEvents txtOtherOperationalProvisions As TextBox
    Friend WithEvents txtOtherNotOperationalProvisions As TextBox
    Friend WithEvents txtOtherProvisions As TextBox
    Friend WithEvents txtProvisions As TextBox
    Friend WithEvents txtConstructionContractsCredit As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtBankOverdraftsNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As Button
    Friend WithEvents txtOtherLongTermPayables As TextBox
    Friend WithEvents txtTaxPayablesNonCurrent As TextBox
    Friend WithEvents txtLiabilitiesNonCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As Button
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As Button
    Friend WithEvents txtTradePayablesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtBankOverdraftsCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As TextBox
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtTaxPayablesCurrent As TextBox
    Friend WithEvents txtDividendsPayables As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendePassiva As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendePassiva As Button
    Friend WithEvents txtAccrualsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtOtherPayablesCurrent As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    Friend WithEvents txtEquityAndLiabilities As TextBox
    ''' <summary>
    ''' Assigning Nothing to one of these WithEvents fields detaches its Handles-declared handlers,
    ''' because Visual Basic unhooks them from the old object on every set.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents stpWenvPeriode As StackPanel
    ''' <summary>
    ''' WPF lets only one RadioButton be checked among those sharing a GroupName, or, without one,
    ''' sharing a parent panel. IsChecked is a nullable Boolean.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As RadioButton
    Friend WithEvents chkWenvVorige As RadioButton
    ''' <summary>
    ''' Holding the ScrollViewer lets code move the visible region, for example with ScrollToTop,
    ''' after the content changes.
    ''' </summary>
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingNettoOmzet As Button
    ''' <summary>
    ''' Editing this box raises TextChanged, which a Handles clause on this WithEvents field can
    ''' observe.
    ''' </summary>
    Friend WithEvents txtNetRevenue As TextBox
End Class
End Namespace
