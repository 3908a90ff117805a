Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region " Variables + Properties"

    ''' <summary>
    ''' Unlike PMfunctie, this field is not ReadOnly, so any method of the class may replace it.
    ''' Until one does, it is Nothing, and a member call on it then throws NullReferenceException.
    ''' </summary>
    Private PMacc As BRANODEX.Accountancy
    ''' <summary>
    ''' This String starts as Nothing, so calling one of its members, such as Trim or Length, throws
    ''' until it is assigned. The shared String.IsNullOrEmpty test accepts Nothing without throwing.
    ''' </summary>
    Private sPersoneelsID As String
    ''' <summary>
    ''' ReadOnly means this field can be set only in its declaration or in a constructor of this
    ''' class. An assignment anywhere else does not compile, and if neither sets it, it stays
    ''' Nothing for the life of the window.
    ''' </summary>
    Private ReadOnly PMfunctie As BRANODEX.Functies
    ''' <summary>
    ''' This holds a reference to one TabItem rather than an index, so it keeps naming the same tab
    ''' even if the order of tbCtrl's items changes.
    ''' </summary>
    Private currentTabItem As TabItem
    ''' <summary>
    ''' In WPF, setting IsEnabled to False on a Grid disables every element inside it, because a
    ''' descendant cannot be enabled while an ancestor is disabled. Setting it back to True
    ''' re-enables only those children whose own IsEnabled is True.
    ''' </summary>
    Private grdToEnable As Grid

#End Region

    ''' <summary>
    ''' Friend WithEvents fields compile to properties. Assigning a new object detaches the handlers
    ''' bound with Handles from the old object and attaches them to the new one. Each field stays
    ''' Nothing until assigned, and Friend makes it reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents imgGeblokkeerd As Image
    Friend WithEvents imgVrij As Image
    ''' <summary>
    ''' Every txtInfo field in this class is a TextBlock, which the user cannot edit. The other txt
    ''' fields are TextBoxes, except the date fields, which are typed as BRANODEX.DatePicker.
    ''' </summary>
    Friend WithEvents txtInfoRapportage As TextBlock
    Friend WithEvents txtInfoControleren As TextBlock
    ''' <summary>
    ''' Button.Click is a routed event that bubbles, so a Click handler placed on a containing
    ''' element also sees these buttons' clicks. A handler bound with Handles cmdControleren.Click
    ''' receives only this button's clicks.
    ''' </summary>
    Friend WithEvents cmdControleren As Button
    Friend WithEvents txtInfoVerzenden As TextBlock
    Friend WithEvents cmdVerzenden As Button
    ''' <summary>
    ''' Selector.SelectionChanged is a routed event that bubbles. A SelectionChanged handler on this
    ''' TabControl therefore also receives the SelectionChanged events raised by the ComboBoxes and
    ''' list views inside its tabs, unless it checks e.OriginalSource.
    ''' </summary>
    Friend WithEvents tbCtrl As TabControl
    ''' <summary>
    ''' Each of the five ScrollViewer fields (scrAlgemeen, scrWenv, scrGrondslagen,
    ''' scrOverigeGegevens and scrOverigeToelichtingen) keeps its own offset. ScrollToTop or
    ''' ScrollToVerticalOffset on one field moves only that viewer.
    ''' </summary>
    Friend WithEvents scrAlgemeen As ScrollViewer
    Friend WithEvents txtNamebusiness As TextBox
    Friend WithEvents txtStatutoryNameEntity As TextBox
    Friend WithEvents txtPlaceBusiness As TextBox
    ''' <summary>
    ''' This is BRANODEX.DatePicker, not the WPF DatePicker that the System.Windows.Controls import
    ''' also brings into scope. The full qualification keeps the two apart, so its members are those
    ''' of the BRANODEX type. The same holds for the other BRANODEX.DatePicker fields below.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentLegalPerson As BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsLegalPerson As BRANODEX.DatePicker
    ''' <summary>
    ''' CheckBox.IsChecked is a Nullable(Of Boolean) and can be Nothing when IsThreeState is on.
    ''' Read it with a comparison such as IsChecked = True or with GetValueOrDefault, because
    ''' converting a Nothing value to Boolean throws.
    ''' </summary>
    Friend WithEvents chkOptForVAT As CheckBox
    Friend WithEvents txtNameIntermediary As TextBox
    Friend WithEvents txtDomicileIntermediary As TextBox
    Friend WithEvents txtQualificationIntermediary As TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As TextBox
    Friend WithEvents txtNameCompiler As TextBox
    ''' <summary>
    ''' The account number is kept as the TextBox's string, so leading zeros and any spaces the user
    ''' types survive unless the code that reads Text strips them.
    ''' </summary>
    Friend WithEvents txtAccountNumberBank As TextBox
    Friend WithEvents txtCreditCode As TextBox
    Friend WithEvents txtAnnualReportLocation As TextBox
    ''' <summary>
    ''' The start and end of the financial period are independent pickers, so any rule that the end
    ''' date must follow the start has to be checked where both values are read.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents txtInfoDescriptionMostImportantActivitiesLegalEntity As TextBlock
    Friend WithEvents txtNameUltimateParentEntityOfGroup As TextBox
    Friend WithEvents txtUltimateParentGroupLocation As TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosures As TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosures As TextBox
    Friend WithEvents txtInfoStatementByAuditor As TextBlock
    Friend WithEvents txtStatementByAuditor As TextBox
    Friend WithEvents txtInfoOtherStatement As TextBlock
    Friend WithEvents txtOtherStatement As TextBox
    ''' <summary>
    ''' Each of these Buttons is its own WithEvents field. One handler can therefore list several of
    ''' them in a single Handles clause and tell them apart through its sender argument.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKI As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOL As Button
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingCrediteuren As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAP As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenDB As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKI As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOL As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenAP As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenDB As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendDeelLanglopendeSchuldenKI As Button
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    Friend WithEvents stpWenvPeriode As StackPanel
    ''' <summary>
    ''' Despite its chk prefix, this is a RadioButton. Checking it unchecks the other RadioButtons
    ''' that share its parent panel, or its GroupName if one is set, and its IsChecked is
    ''' Nullable(Of Boolean) just as a CheckBox's is.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As RadioButton
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents cmdWenvNaarGrondslagenOpbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingNettoOmzet As Button
    Friend WithEvents cmdWenvNaarGrondslagenSubsidies As Button
    Friend WithEvents cmdWenvNaarGrondslagenBrutomarge As Button
    Friend WithEvents cmdWenvNaarToelichtingBrutomarge As Button
    Friend WithEvents cmdWenvNaarGrondslagenLonenEnSalarissen As Button
    Friend WithEvents cmdWenvNaarGrondslagenBepalingResultaat As Button
    Friend WithEvents scrGrondslagen As ScrollViewer
    ''' <summary>
    ''' A StackPanel gives its children unlimited room in its stacking direction, so content longer
    ''' than the window becomes reachable only through an enclosing ScrollViewer.
    ''' </summary>
    Friend WithEvents stpGrondslagen As StackPanel
    ''' <summary>
    ''' Collapsing an Expander only hides its content. The TextBoxes inside keep their Text and stay
    ''' reachable through their fields, so reading or writing them does not depend on IsExpanded.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As Expander
    ''' <summary>
    ''' Many fields from here on come in pairs: a txtInfo TextBlock followed by the TextBox with the
    ''' same name minus Info. Some TextBoxes, such as txtOtherReservesDisclosures, have no such
    ''' partner.
    ''' </summary>
    Friend WithEvents txtInfoGeneralPolicies As TextBlock
    Friend WithEvents txtGeneralPolicies As TextBox
    Friend WithEvents txtInfoGeneralPoliciesAnnualReport As TextBlock
    Friend WithEvents txtGeneralPoliciesAnnualReport As TextBox
    Friend WithEvents txtInfoBasisOfPresentationIfNotOnGoingConcernBasis As TextBlock
    Friend WithEvents txtBasisOfPresentationIfNotOnGoingConcernBasis As TextBox
    Friend WithEvents lvwGrondslagen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox
    Friend WithEvents expGrondslagenTallano As Expander
    Friend WithEvents txtInfoAssetsPolicies As TextBlock
    Friend WithEvents txtAssetsPolicies As TextBox
    Friend WithEvents txtInfoIntangibleAssetsPolicy As TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As TextBox
    Friend WithEvents txtInfoAmortisationMethodsForIdentifiableIntangibleAssets As TextBlock
    Friend WithEvents txtAmortisationMethodsForIdentifiableIntangibleAssets As TextBox
    Friend WithEvents txtInfoAmortisationMethodPositiveGoodwill As TextBlock
    Friend WithEvents txtAmortisationMethodPositiveGoodwill As TextBox
    Friend WithEvents txtInfoGoodwillAmortisizedMoreThanFiveYears As TextBlock
    ''' <summary>
    ''' txtInfoGrondslagen1, and later txtInfoGrondslagen2, are TextBlocks with no TextBox of the
    ''' same base name. The order of field declarations has no effect on layout or tab order, which
    ''' come from the element tree.
    ''' </summary>
    Friend WithEvents txtInfoGrondslagen1 As TextBlock
    Friend WithEvents txtGoodwillAmortisizedMoreThanFiveYears As TextBox
    Friend WithEvents txtInfoPropertyPlantAndEquipmentPolicy As TextBlock
    Friend WithEvents txtPropertyPlantAndEquipmentPolicy As TextBox
    Friend WithEvents txtInfoMeasurementBasisForPropertyPlantAndEquipment As TextBlock
    Friend WithEvents txtMeasurementBasisForPropertyPlantAndEquipment As TextBox
    Friend WithEvents txtInfoDepreciationMethodsForPropertyPlantAndEquipment As TextBlock
    Friend WithEvents txtDepreciationMethodsForPropertyPlantAndEquipment As TextBox
    Friend WithEvents txtInfoGrondslagen2 As TextBlock
    Friend WithEvents txtInfoRandomDepreciationInFinancialYearDisclosures As TextBlock
    Friend WithEvents txtRandomDepreciationInFinancialYearDisclosures As TextBox
    Friend WithEvents txtInfoFinancialFixedAssetsPolicy As TextBlock
    Friend WithEvents txtFinancialFixedAssetsPolicy As TextBox
    Friend WithEvents txtInfoInventoriesPolicy As TextBlock
    Friend WithEvents txtInventoriesPolicy As TextBox
    Friend WithEvents txtInfoReceivablesPolicy As TextBlock
    Friend WithEvents txtReceivablesPolicy As TextBox
    Friend WithEvents txtInfoSecuritiesPolicy As TextBlock
    Friend WithEvents txtSecuritiesPolicy As TextBox
    Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As TextBlock
    Friend WithEvents txtCashAndCashEquivalentsPolicy As TextBox
    ''' <summary>
    ''' Several Expanders can be open at once, because WPF does not collapse one Expander when
    ''' another expands. That only happens if a handler collapses the others.
    ''' </summary>
    Friend WithEvents expGrondslagenPassiva As Expander
    Friend WithEvents txtInfoEquityAndLiabilitiesPolicies As TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicies As TextBox
    Friend WithEvents txtInfoProvisionsPolicy As TextBlock
    Friend WithEvents txtProvisionsPolicy As TextBox
    Friend WithEvents txtInfoLiabilitiesNonCurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentPolicy As TextBox
    Friend WithEvents txtInfoAccrualsDeferredIncomeCurrentPolicy As TextBlock
    Friend WithEvents txtAccrualsDeferredIncomeCurrentPolicy As TextBox
    Friend WithEvents expGrondslagenResultaat As Expander
    Friend WithEvents txtInfoIncomeStatementPolicies As TextBlock
    Friend WithEvents txtIncomeStatementPolicies As TextBox
    Friend WithEvents txtOtherReservesDisclosures As TextBox
    Friend WithEvents txtInfoResultForTheYearDisclosures As TextBlock
    Friend WithEvents txtResultForTheYearDisclosures As TextBox
    Friend WithEvents txtInfoReinvestmentReserveDisclosures As TextBlock
    Friend WithEvents txtReinvestmentReserveDisclosures As TextBox
    Friend WithEvents txtInfoOtherFiscalReservesDisclosures As TextBlock
    Friend WithEvents txtOtherFiscalReservesDisclosures As TextBox
    Friend WithEvents txtReportOfRetainedPartOfResult As TextBox
    Friend WithEvents txtCurrencyDifferences As TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividendFiscal As TextBox
    Friend WithEvents txtPrivateIntakesAndDepositsNaturalPersons As TextBox
    ''' <summary>
    ''' Expander.Expanded and Expander.Collapsed are routed events that bubble. A handler on a
    ''' parent element therefore receives them from every Expander below it, and e.OriginalSource
    ''' tells which one fired.
    ''' </summary>
    Friend WithEvents expToelichtingBalansVoorzieningen As Expander
    Friend WithEvents txtInfoProvisionsDisclosures As TextBlock
    Friend WithEvents txtProvisionsDisclosures As TextBox
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As Expander
    Friend WithEvents txtInfoLiabilitiesNonCurrentDisclosures As TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentDisclosures As TextBox
    Friend WithEvents txtInfoCollateralLiabilitiesNonCurrentDisclosures As TextBlock
    Friend WithEvents txtCollateralLiabilitiesNonCurrentDisclosures As TextBox
    Friend WithEvents txtSecuritiesRegisterBoundGoods As TextBox
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As Button
    ''' <summary>
    ''' TextBox.Text is a String, so these two amounts and the interest rate must be parsed before
    ''' any arithmetic. Decimal.TryParse with the current culture treats a comma as the decimal
    ''' separator only where that culture uses one.
    ''' </summary>
    Friend WithEvents txtAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As TextBox
    Friend WithEvents txtAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears As TextBox
    Friend WithEvents txtInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As TextBox
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosures As TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosures As TextBox
    Friend WithEvents txtInfoCollateralLiabilitiesCurrentDisclosures As TextBlock
    Friend WithEvents txtCollateralLiabilitiesCurrentDisclosures As TextBox
    Friend WithEvents expToelichtingBalansNubb As Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosures As TextBlock
    Friend WithEvents txtInfoContingentLiabilitiesGroupDisclosures As TextBlock
    Friend WithEvents txtContingentLiabilitiesGroupDisclosures As TextBox
    Friend WithEvents txtRentContracts As TextBox
    Friend WithEvents cmdRentContractsSpecification As Button
    Friend WithEvents txtDeliveredWarrenties As TextBox
    Friend WithEvents txtContractsOperatingLease As TextBox
    ''' <summary>
    ''' The contract count arrives as text. Integer.TryParse returns False for empty or non-numeric
    ''' input and for values beyond Integer.MaxValue, so a bad entry does not throw. For example, an
    ''' input of 3000000000 overflows and returns False.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As Button
    Friend WithEvents txtCapitalCommitment As TextBox
    Friend WithEvents txtOtherContingentLiabilities As TextBox
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As Expander
    Friend WithEvents txtInfoFinancialInstrumentsFairValueDisclosures As TextBlock
    Friend WithEvents txtFinancialInstrumentsFairValueDisclosures As TextBox
    Friend WithEvents expToelichtingBalansBancaireToelichting As Expander
    Friend WithEvents expToelichtingBalansUitsplitsingRegistergoederen As Expander
    Friend WithEvents cmdBusinessPremisesWithSoilSpecification As Button
    Friend WithEvents cmdAircraftsSpecification As Button
    Friend WithEvents cmdShipsSpecification As Button
    Friend WithEvents expToelichtingBalansUitsplitsingVorderingen As Expander
    Friend WithEvents cmdLongTermReceivablesShareholdersParticipantsSpecification As Button
    Friend WithEvents cmdLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification As Button
    Friend WithEvents cmdLongTermReceivablesPrivateLoansSpecification As Button
    Friend WithEvents cmdShortTermReceivablesShareholdersParticipantsSpecification As Button
    Friend WithEvents cmdShortTermPartLongTermReceivablesShareholdersParticipantsSpecification As Button
    Friend WithEvents cmdShortTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification As Button
    Friend WithEvents cmdShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification As Button
    Friend WithEvents cmdShortTermReceivablesPrivateLoansSpecification As Button
    ''' <summary>
    ''' The four trade receivable fields split the amount into 30, 60, 90 and above-90-day buckets,
    ''' declared in that order.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As TextBox
    Friend WithEvents expToelichtingWenvWijzigingenWaarde As Expander
    Friend WithEvents txtInfoValuationReceivablesDisclosures As TextBlock
    Friend WithEvents txtValuationReceivablesDisclosures As TextBox
    Friend WithEvents txtChangesFinancialFixedAssetsRelatedToSubsidiaries As TextBox
    Friend WithEvents expToelichtingWenvRentelasten As Expander
    Friend WithEvents txtInfoTotalInterestSimilarExpenseDisclosures As TextBlock
    Friend WithEvents txtTotalInterestSimilarExpenseDisclosures As TextBox
    Friend WithEvents expToelichtingWenvBelastingen As Expander
    Friend WithEvents txtInfoIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As TextBlock
    Friend WithEvents txtIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As TextBox
    Friend WithEvents expToelichtingWenvAandeelResultaat As Expander
    Friend WithEvents txtInfoShareResultSubsidiariesDisclosures As TextBlock
    Friend WithEvents txtShareResultSubsidiariesDisclosures As TextBox
    Friend WithEvents txtResultsDomesticParticipatingInterestsFiscal As TextBox
    Friend WithEvents txtResultsParticipatingInterestsAbroadFiscal As TextBox
    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As Expander
    Friend WithEvents txtInfoExtraordinaryResultAfterTaxDisclosures As TextBlock
    Friend WithEvents txtExtraordinaryResultAfterTaxDisclosures As TextBox
    Friend WithEvents txtInfoTotalExtraordinaryIncomeDisclosures As TextBlock
    Friend WithEvents txtTotalExtraordinaryIncomeDisclosures As TextBox
    Friend WithEvents txtInfoTotalExtraordinaryExpenditureDisclosures As TextBlock
    Friend WithEvents txtTotalExtraordinaryExpenditureDisclosures As TextBox
    Friend WithEvents txtInfoTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As TextBlock
    Friend WithEvents txtTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As TextBox
    Friend WithEvents txtOtherChangesAsideFromResults As TextBox
    Friend WithEvents scrOverigeGegevens As ScrollViewer
    Friend WithEvents txtInfoAuditorsReport As TextBlock
    Friend WithEvents txtAuditorsReport As TextBox
    Friend WithEvents cmdZoomAuditorsReport As Button
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As TextBlock
    Friend WithEvents cmdZoomProvisionsArticlesAssociationProfitAppropriation As Button
    Friend WithEvents txtInfoProfitAppropriationProposed As TextBlock
    Friend WithEvents cmdZoomProfitAppropriationProposed As Button
    Friend WithEvents cmdSpecialArticlesAssociationControlStructure As Button
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As TextBox
    Friend WithEvents txtInfoProfitCertificatesSimilarRightsAuthority As TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRightsNumber As TextBox
    Friend WithEvents txtProfitCertificatesSimilarRightsAuthority As TextBox
    Friend WithEvents cmdReportSubsidiaries As Button
    Friend WithEvents scrOverigeToelichtingen As ScrollViewer
    Friend WithEvents txtInfoLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures As TextBlock
    Friend WithEvents txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures As TextBox
    ''' <summary>
    ''' Like the operating-lease count, the employee number is a TextBox string and needs the same
    ''' parsing before use. The segment Button declared next to it is a separate control with its
    ''' own Click event.
    ''' </summary>
    Friend WithEvents txtNumberEmployeesWorkingTheNetherlands As TextBox
    Friend WithEvents cmdSegmentInformationNumberEmployeesAverageOverPeriod As Button
    ''' <summary>
    ''' Like every control field in this class, this TextBox is Nothing until assigned, so any code
    ''' that runs before that assignment must not touch its Text.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansAndereWettelijkeReservesTotaalBalans As TextBox
End Class
End Namespace
