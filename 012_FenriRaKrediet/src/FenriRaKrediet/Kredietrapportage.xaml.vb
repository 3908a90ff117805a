Imports System.ComponentModel
Imports System.Windows.Controls

Namespace FenriRaKrediet
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' This ID is a String, while pub_iPersoonID is a Long. Comparing the two needs a conversion,
    ''' and converting text that is not a number to Long throws an InvalidCastException.
    ''' </summary>
    Private sPersoneelsID As String

    ''' <summary>
    ''' Being a Long, this ID holds whole numbers in the signed 64-bit range and starts at 0 until
    ''' something assigns it. A value of 0 alone cannot show whether an ID was ever set.
    ''' </summary>
    Private pub_iPersoonID As Long

    ''' <summary>
    ''' Picker settings. pub_iRelatiePickerVerzonden is the only Integer among them, so it can hold
    ''' more than two states, while the others are Boolean. The Integer starts at 0 and the Booleans
    ''' at False until they are assigned.
    ''' </summary>
    Private pub_iRelatiePickerRapportID As Long

    ''' <summary>
    ''' A Button declared WithEvents before the result TextBox. It takes part only through its Click
    ''' handlers.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
    ''' <summary>
    ''' Every control field from here to the end is Friend WithEvents and stays Nothing until a
    ''' control object is stored in it. Visual Basic turns a WithEvents field into a property.
    ''' Storing a new control detaches the Handles-clause handlers from the old object and attaches
    ''' them to the new one. Reading a member through a field that is still Nothing throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Because the field is Friend, any code in the same assembly can read or replace it, and the
    ''' same holds for every sibling declared with that modifier, not only code inside this window.
    ''' </summary>
    Friend WithEvents txtEquity As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Every txtInfo field declared in this class is a TextBlock. A TextBlock has no editing
    ''' surface, so its Text changes only when code or markup sets it and a user cannot type into
    ''' these labels.
    ''' </summary>
    Friend WithEvents txtInfoNoncontrollingInterest As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A Handles clause can name a Button's Click event only through a WithEvents field. If
    ''' WithEvents were removed from this button or any other, every Handles clause that names it
    ''' would stop compiling.
    ''' </summary>
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As System.Windows.Controls.Button
    ''' <summary>
    ''' Balance amounts are held as TextBox Text, which is a String, so any arithmetic needs a
    ''' conversion first. A conversion such as CDec follows the current culture. For example,
    ''' "1.000" becomes one thousand under a Dutch culture, where the dot groups digits, but becomes
    ''' one under an English culture, where it is the decimal point.
    ''' </summary>
    Friend WithEvents txtNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroup As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As System.Windows.Controls.Button
    Friend WithEvents txtEquityGroup As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Buttons in this stretch come in Grondslagen and Toelichting pairs for each liabilities
    ''' section: Voorzieningen, LanglopendeSchulden and KortlopendeSchulden. A focused Button also
    ''' raises Click when Space or Enter is pressed, so keyboard use reaches the same handlers as a
    ''' mouse click.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As System.Windows.Controls.Button
    ''' <summary>
    ''' A box showing 0 and a box the user has cleared hold different Text values. Any difference
    ''' between a zero amount and no amount can therefore only be seen on the text, before it is
    ''' converted.
    ''' </summary>
    Friend WithEvents txtProvisionPensionObligations As System.Windows.Controls.TextBox
    Friend WithEvents txtProvisionTaxLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents txtProvisionsOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This box is declared after its three parts, but field order has no effect on layout or on
    ''' any value. Where it appears on screen comes from the visual tree the window builds.
    ''' </summary>
    Friend WithEvents txtProvisions As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    ''' <summary>
    ''' Each Specificatie button in this section is declared directly before a TextBox, but the
    ''' field list does not join them. A click handler that writes a result must name its target box
    ''' itself.
    ''' </summary>
    Friend WithEvents txtSubordinatedLoansNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesCreditInstitutionsNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike their neighbours, this box and the tax box after it have no Specificatie button
    ''' declared before them.
    ''' </summary>
    Friend WithEvents txtPensionPayablesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Setting Text from code raises TextChanged just as typing does. If a TextChanged handler on
    ''' one box writes into another box, it can start a chain of further TextChanged events.
    ''' </summary>
    Friend WithEvents txtLiabilitiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As System.Windows.Controls.Button
    ''' <summary>
    ''' Later in the declarations, the Handelscrediteuren grid holds more TextBoxes whose names also
    ''' begin with txtTradePayables. Nothing in these declarations ties their values to this box.
    ''' </summary>
    Friend WithEvents txtTradePayablesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtConstructionContractsLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    Friend WithEvents txtSubordinatedLoansCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This Specificatie button names no counterparty group, unlike the ones around it. The box
    ''' declared after it is txtReceivedAdvancePaymentsWorkInProgress rather than a payables box.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionPayablesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendsPayables As System.Windows.Controls.TextBox
    Friend WithEvents txtAccrualsAndDeferredIncomeCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' Like every TextBox here, this one accepts typed input unless IsReadOnly is set, and
    ''' IsReadOnly defaults to False. A read-only box still lets code replace its Text.
    ''' </summary>
    Friend WithEvents txtEquityAndLiabilities As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Two back buttons close the balance fields. A Button responds to Escape only when its
    ''' IsCancel is True and to Enter only when its IsDefault is True, and both default to False.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansTerugNaarPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' The income-statement tab repeats the current/previous RadioButton pair. These two form their
    ''' own group, apart from the pair on the balance tab, only if they use a different GroupName or
    ''' sit in a different parent.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' A RadioButton's IsChecked is a Nullable(Of Boolean), so under Option Strict it must be
    ''' compared with True rather than used as a Boolean. When a button in a group is checked, it
    ''' raises Checked and the button it replaces raises Unchecked, whether the user or code made
    ''' the change.
    ''' </summary>
    Friend WithEvents chkWenvVorige As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoWenvFiscComm As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As System.Windows.Controls.Button
    ''' <summary>
    ''' Income-statement amounts are Strings in TextBoxes. Negative input such as "-100" has to be
    ''' parsed like any other number, and an empty box gives "".
    ''' </summary>
    Friend WithEvents txtNetRevenue As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A TextBox does not limit input to digits. Letters and other characters reach Text unless a
    ''' PreviewTextInput handler rejects them, so a later conversion can meet text that is not a
    ''' number.
    ''' </summary>
    Friend WithEvents txtChangesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtCapitalisedProductionCosts As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingIncomeOther As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As System.Windows.Controls.Button
    Friend WithEvents txtPrivateUseOwnBusiness As System.Windows.Controls.TextBox
    ''' <summary>
    ''' WPF never recomputes one TextBox from other TextBoxes. This box keeps whatever was last
    ''' typed or written into it, so any code that refreshes it must run again after a line above it
    ''' changes.
    ''' </summary>
    Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Near the end, the personnel-costs grid holds boxes whose names begin with txtWagesSalaries.
    ''' This button and the box after it share only that naming with them, not any declared link.
    ''' </summary>
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents txtWagesSalariesSocialSecurityCharges As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtChangesInValueIntangibleAssetsPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
    ''' <summary>
    ''' With 1.000 typed in one box under a Dutch culture, a CDec conversion gives 1000. With
    ''' 1.000,50 typed in, it gives 1000.5. This box still shows its own Text until code writes a
    ''' new value into it.
    ''' </summary>
    Friend WithEvents txtOperatingResult As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As System.Windows.Controls.Button
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentPropertiesRevaluations As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserveRelease As System.Windows.Controls.TextBox
    Friend WithEvents txtGovernmentGrants As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As System.Windows.Controls.Button
    Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As System.Windows.Controls.Button
    ''' <summary>
    ''' Income and expense lines are separate boxes, and each holds its own text. Whether an expense
    ''' is typed with a minus sign or without one is not fixed by anything declared here.
    ''' </summary>
    Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesValueFinancialAssetsSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Numbered labels such as txtInfoWenv1 are TextBlocks like the other txtInfo fields. The digit
    ''' is only part of the name.
    ''' </summary>
    Friend WithEvents txtInfoWenv1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatNaBelastingen As System.Windows.Controls.Button
    ''' <summary>
    ''' Any TextChanged handlers tied to this box and to the total boxes below through WithEvents
    ''' run in the order the events are raised. Writing several boxes from code one after another
    ''' therefore fires their handlers one after another.
    ''' </summary>
    Friend WithEvents txtResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents txtNetResultAfterTax As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A ScrollViewer keeps its scroll offset when its content grows or shrinks. Opening an
    ''' Expander above the visible area pushes the content below it down, and ScrollToTop returns
    ''' the view to the start.
    ''' </summary>
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' Expanders in a StackPanel. A collapsed Expander does not render its content, but the
    ''' controls inside still exist and keep their values, so reading them while collapsed is valid.
    ''' </summary>
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Expander.IsExpanded defaults to False, so this section starts collapsed unless markup or
    ''' code sets it. The Expanded and Collapsed events fire on each change, whether the user or
    ''' code makes it.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoGeneralPolicies As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The policy boxes hold free text. In a WPF TextBox, Enter adds a line break only when
    ''' AcceptsReturn is True, and TextWrapping defaults to NoWrap, so without those settings long
    ''' text runs on a single line.
    ''' </summary>
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingEstimates As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingEstimates As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each Expander opens and closes on its own. Opening this one does not close the general
    ''' section, unless a handler does that explicitly.
    ''' </summary>
    Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingPoliciesDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPoliciesDescription As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Tallano also appears in cmdBalansTerugNaarTallano and expToelichtingBalansTallano. The
    ''' shared name is the only link between these fields in the declarations.
    ''' </summary>
    Friend WithEvents expGrondslagenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAssetsNoncurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAssetsCurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsCurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoConstructionContractsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoReceivablesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSecuritiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The liabilities-side policies start here. The boxes that follow pair each txtInfo label with
    ''' a TextBox of the same name without the Info part, down to the current-liabilities policy.
    ''' </summary>
    Friend WithEvents expGrondslagenPassiva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsDescription As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Three pension text boxes sit in this section. They are separate from the
    ''' txtProvisionPensionObligations amount box on the balance tab.
    ''' </summary>
    Friend WithEvents txtProvisionPensionObligationsDescription As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This Expander ends the policies panel. Its four boxes are the last controls inside
    ''' stpGrondslagen before the next ScrollViewer.
    ''' </summary>
    Friend WithEvents expGrondslagenResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoAccountingPrinciplesForDeterminingTheResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPrinciplesForDeterminingTheResult As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingIncomePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingExpensesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This second ScrollViewer has its own scroll offset, so scrolling one tab leaves the other at
    ''' its position.
    ''' </summary>
    Friend WithEvents scrToelichtingBalans As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' A second StackPanel of Expanders, with the same collapsed-content rule as the policies tab.
    ''' </summary>
    Friend WithEvents stpToelichtingBalans As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' When one Expander sits inside another, the inner one keeps its IsExpanded value while the
    ''' outer one is collapsed. It shows in that same state again when the outer one opens.
    ''' </summary>
    Friend WithEvents expToelichtingBalansTallano As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansIva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansMva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button and cmdToelichtingBalansInvesteringenMva share their suffixes with the
    ''' grdPopupToelichtingBalansVasteBedrijfsmiddelen and grdPopupToelichtingBalansInvesteringenMva
    ''' grids near the end. The declarations do not bind any button to a grid.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansInvesteringenMva As System.Windows.Controls.Button
    ''' <summary>
    ''' Some Specification buttons have English names and others Dutch cmd names. As fields they
    ''' behave the same: each is a WithEvents Button whose Click can be handled through Handles.
    ''' </summary>
    Friend WithEvents cmdLandAndBuildingsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdAircraftsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdShipsSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The six buttons in this section each name one kind of financial fixed asset. None of them is
    ''' declared next to an amount box.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike most boxes in this section, this one has no txtInfo label declared directly before
    ''' it.
    ''' </summary>
    Friend WithEvents txtProvisionUnmarketableInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The receivables buttons here match the trade-receivables grid near the end only by suffix.
    ''' Which grid a click shows is decided in the Click handler, not by these declarations.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansLiquideMiddelen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    ''' <summary>
    ''' Expanders can be declared one after another in this list whether or not one contains the
    ''' other on screen. Containment comes from the visual tree, not from field order.
    ''' </summary>
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Equity note text. The three amount TextBoxes that follow have VorigePeriode twins near the
    ''' end of the declarations.
    ''' </summary>
    Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Dividend, private-intake and private-deposit amounts are text like the balance boxes, so the
    ''' culture rule for converting them applies here as well.
    ''' </summary>
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroupDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityGroupDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The provisions Expander holds one Specificatie button. Its suffix matches
    ''' grdPopupToelichtingBalansOverigeVoorzieningen near the end.
    ''' </summary>
    Friend WithEvents expToelichtingBalansVoorzieningen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoProvisionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Six specification buttons follow, one for each kind of long-term payable, each raising its
    ''' own Click event.
    ''' </summary>
    Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button shares its suffix with grdPopupToelichtingBalansKortlopendeSchulden and with
    ''' cmdBalansSpecificatieKortlopendeSchulden on the balance tab. The suffix alone does not route
    ''' a click anywhere.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As System.Windows.Controls.Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The securities Expander holds two buttons and no TextBox of its own.
    ''' </summary>
    Friend WithEvents expToelichtingBalansZekerheden As System.Windows.Controls.Expander
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The sections that follow hold text and amount boxes that are only loosely grouped by
    ''' Expander. Reading any of them works whether its Expander is open or closed.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubb As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtContingentLiabilitiesOther As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbVoorwaardelijke As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuarantees As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesGuarantees As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietVerwerkte As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriationProposal As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriationProposal As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSubsequentEvents As System.Windows.Controls.TextBlock
    Friend WithEvents txtSubsequentEvents As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Before a choice is made, a ComboBox reports SelectedIndex -1 and SelectedItem Nothing.
    ''' SelectionChanged also fires when code sets the selection, so a handler runs on programmatic
    ''' changes as well as on user picks.
    ''' </summary>
    Friend WithEvents cmbIntermediaryReportType As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoIntermediaryReport As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Report texts such as this one and the supervisory-board box can be long. The MaxLength of a
    ''' TextBox defaults to 0, which places no limit on the number of characters.
    ''' </summary>
    Friend WithEvents txtIntermediaryReport As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSupervisoryBoardReport As System.Windows.Controls.TextBlock
    Friend WithEvents txtSupervisoryBoardReport As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoBranchOffices As System.Windows.Controls.TextBlock
    Friend WithEvents txtBranchOffices As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInformationOther As System.Windows.Controls.TextBlock
    Friend WithEvents txtInformationOther As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The three employee-count boxes have VorigePeriode twins of the same type. Their Text is a
    ''' String, and "" means nothing was entered.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Nothing declared here makes the Netherlands and abroad counts add up to
    ''' txtAverageNumberEmployees. With 12 and 3 typed in, that box keeps its own text until code
    ''' writes into it.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' FTE counts can be fractional. A value of 2.5 passed through CLng becomes 2, because Visual
    ''' Basic rounds halves to the nearest even number, while 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBlock
    Friend WithEvents cmdManagingSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The managing and supervisory FTE boxes share one specification button declared above them.
    ''' Their Text values are read separately.
    ''' </summary>
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBusinessPartnersSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The outstanding-amount, repayment and interest-rate boxes all take plain text. Under a Dutch
    ''' culture, 4,5 converts to 4.5, and whether that stands for 4.5 percent or 0.045 depends only
    ''' on the code that reads it.
    ''' </summary>
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Popup opens in its own top-level window. By default StaysOpen is True, so it does not
    ''' close when focus moves away, and it does not follow the owner window when that window is
    ''' moved or resized.
    ''' </summary>
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' A CheckBox inside the new-report popup, next to five ComboBoxes for basis, year and period.
    ''' Each ComboBox gives SelectedIndex -1 until something is chosen.
    ''' </summary>
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' This label sits in the new-report popup together with the three ComboBoxes and the confirm
    ''' button below it.
    ''' </summary>
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' A click on a Button inside a Popup raises Click as usual. The Popup stays open afterwards
    ''' until IsOpen is set to False, because StaysOpen only governs clicks outside it.
    ''' </summary>
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    ''' <summary>
    ''' The reporting-period popup holds two TextBoxes. Their text survives while the popup is
    ''' closed, because closing a Popup hides it without destroying its content.
    ''' </summary>
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' This Grid holds the two explanation boxes for a differing reporting period, with their
    ''' labels.
    ''' </summary>
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid
    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each of the four list popups has one SortableListView and two title TextBlocks. The
    ''' ListView, TextBox and TabItem slot fields above can point to only one of these at a time.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Each of the four list fields is WithEvents, so handlers for SortableListView events can be
    ''' tied to them with Handles in the same way as for the buttons.
    ''' </summary>
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This popup and the two bank popups after it follow the same pattern as
    ''' PopupToelichtingBalans: one list and two title labels each. Each popup opens on its own
    ''' IsOpen value.
    ''' </summary>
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
    ''' Setting a Grid's Visibility to Collapsed hides the grid and every box inside it and frees
    ''' its layout space, while Hidden keeps the space reserved. In both cases the boxes keep their
    ''' Text.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Grid
    Friend WithEvents txtConstructionInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Total boxes in these grids are ordinary editable TextBoxes. They carry a value only after
    ''' typing or code puts one there.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingBalansInvesteringenMva As System.Windows.Controls.Grid
    Friend WithEvents txtReplacementPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtExpansionPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid
    Friend WithEvents txtSecuritiesListed As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesNonListed As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid
    ''' <summary>
    ''' The numbered totals here are not in numeric order: Totaal1 and Totaal3 are declared before
    ''' the day-count boxes and Totaal2 after them. The suffix number says nothing about position.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesIntercompany As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal3 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Four receivables boxes with a separate total box after them. Nothing in these declarations
    ''' links the total to the four boxes.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The share-capital grid holds three share boxes and one total box, with the same text-only
    ''' rules as the other grids.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid
    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The operational and non-operational boxes in this grid match txtProvisionsOther on the
    ''' balance tab only by name.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This grid carries the trade-payables day-count boxes declared below, separate from
    ''' txtTradePayablesCurrent on the balance tab.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    ''' <summary>
    ''' Four payables boxes and a total box, with the same rule: the total is just another TextBox.
    ''' </summary>
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This grid's suffix matches both KortlopendeSchulden buttons. Its boxes keep their values
    ''' whichever button last caused it to be shown.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
    ''' <summary>
    ''' Short-term payables come in four groups of three TextBoxes, each group ending in a numbered
    ''' total box.
    ''' </summary>
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountShareholdersParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal3 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal4 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The three revenue lines and total in this grid match txtOperatingIncomeOther on the income
    ''' tab only by name. Nothing here copies one into the other.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The outsourced-work grid holds two boxes and one total.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The personnel grid holds two total boxes: Totaal1 follows four boxes and Totaal2 follows two
    ''' more. The one grid therefore carries two separate groups of amounts.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesSalariesSocialSecurityChargesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The depreciation grid has six amount boxes before its single total, the most of any grid
    ''' here.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This is the last grid declared. It matches cmdWenvSpecificatieOverigeWaardeveranderingIvaMva
    ''' by suffix only, and the impairment box after it is its first TextBox.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox

End Class
End Namespace
