Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

    ''' <summary>
    ''' Every control is declared WithEvents so that handlers using a Handles clause follow the
    ''' field. Assigning another instance to one of these fields detaches those handlers from the
    ''' old control and attaches them to the new one. Setting the field to Nothing leaves them
    ''' attached to nothing.
    ''' </summary>
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As Button
    ''' <summary>
    ''' Every field is Friend, so any code in the same assembly can read or replace these controls;
    ''' renaming one breaks each reference to it, including any Handles clause naming it.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As Button
    ''' <summary>
    ''' A TextBox exposes its amount only as a String through Text, so code doing arithmetic on
    ''' these fields must parse the text and decide how to treat input that is not a number.
    ''' </summary>
    Friend WithEvents txtTradePayablesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen4 As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As TextBox
    ''' <summary>
    ''' Keep field names exactly as declared, including the NonCurrent suffix here, which the
    ''' neighbouring GroupCompanies and CreditInstitutions fields lack; references must match the
    ''' declared spelling.
    ''' </summary>
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As TextBox
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtPensionPayablesCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As TextBox
    Friend WithEvents txtDividendsPayables As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendePassiva As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendePassiva As Button
    Friend WithEvents txtAccrualsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherCurrent As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    Friend WithEvents txtEquityAndLiabilities As TextBox
    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button
    ''' <summary>
    ''' The balance fields above and the Wenv fields below are members of the same class, so one
    ''' window instance owns both sets and they share its lifetime.
    ''' </summary>
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents stpWenvPeriode As StackPanel
    ''' <summary>
    ''' Both period choices are RadioButton despite the chk prefix. IsChecked is a nullable Boolean,
    ''' so compare it with True or read it through GetValueOrDefault rather than treating it as a
    ''' plain Boolean.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As RadioButton
    ''' <summary>
    ''' In WPF, checking a RadioButton unchecks only the others with the same GroupName or, when
    ''' none is set, the others in the same parent panel. Whether these two exclude each other
    ''' therefore rests on that placement or GroupName.
    ''' </summary>
    Friend WithEvents chkWenvVorige As RadioButton
    ''' <summary>
    ''' A ScrollViewer holds a single Content element, so several controls must sit inside one
    ''' panel, such as a Grid, to scroll together.
    ''' </summary>
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents grdWenv As Grid
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As Button
    ''' <summary>
    ''' Handlers for these fields are attached by the Handles clauses that name them, so replacing
    ''' the TextBox instance moves those handlers along with it.
    ''' </summary>
    Friend WithEvents txtNetRevenue As TextBox
    Friend WithEvents txtChangesInventoriesFinishedGoodsWorkProgress As TextBox
    Friend WithEvents txtCapitalisedProductionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtOtherOperatingIncome As TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As Button
    Friend WithEvents txtPrivateUseOwnBusiness As TextBox
    Friend WithEvents txtOperatingIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As Button
    Friend WithEvents txtCostsRawMaterialsConsumables As TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As TextBox
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As Button
    Friend WithEvents txtWagesSalaries As TextBox
    Friend WithEvents txtSocialSecurityContributions As TextBox
    Friend WithEvents txtPensionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As Button
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As Button
    ''' <summary>
    ''' A new control that code must reach needs its own WithEvents field declared in this class,
    ''' under the same name the rest of the class uses for it.
    ''' </summary>
    Friend WithEvents txtImpairmentIntangibleAssetsTangibleAssets As TextBox

End Class
End Namespace
