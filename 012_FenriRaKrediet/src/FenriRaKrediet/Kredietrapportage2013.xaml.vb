Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region " Variabelen "

    ''' <summary>
    ''' The ID fields here do not share a type. sPersoneelsID and pub_GebruikerPersoonID are String,
    ''' and pub_iPersoonID is a Long. Comparing across them needs an explicit conversion, and a
    ''' String with non-digit characters cannot become a Long.
    ''' </summary>
    Private sPersoneelsID As String
    ''' <summary>
    ''' As a Long field it holds 0 from construction until code in this class assigns it, and it
    ''' cannot take the Nothing state that a String field such as sPersoneelsID can have.
    ''' </summary>
    Private pub_iPersoonID As Long
    ''' <summary>
    ''' These fields carry a pub_ prefix but are Private, so only this class can reach them. Nothing
    ''' outside the window can read or set them directly.
    ''' </summary>
    Private pub_iRelatiePickerRapportID As Long

#End Region

    ''' <summary>
    ''' Friend WithEvents fields like this one can be reached by any code in the same assembly,
    ''' unlike the Private fields above. A method in this class that names one of their events in a
    ''' Handles clause is bound to whatever object the field holds at that moment, and assigning a
    ''' new object to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtDateChangeRegulationsEntity As BRANODEX.DatePicker
    ''' <summary>
    ''' A TextBlock only displays text and has no TextChanged event, so values read back from the
    ''' window come from the TextBox fields, not from these Info blocks.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenGewoonAdres As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoAlgemeenPostbusAdres As System.Windows.Controls.TextBlock
    Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Button raises Click, and because this field is WithEvents a handler can subscribe with a
    ''' Handles clause instead of AddHandler, keeping the binding when the field is reassigned.
    ''' </summary>
    Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button
    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' WPF CheckBox.IsChecked is a Nullable(Of Boolean), so reading it must handle Nothing as well
    ''' as True and False. IsChecked.GetValueOrDefault() turns Nothing into False, while IsChecked =
    ''' True yields Nothing instead of False when the box is in its third state.
    ''' </summary>
    Friend WithEvents chkHTCovenantIntermediary As System.Windows.Controls.CheckBox
    Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Text is a String, so leading zeros or spaces typed here stay as entered; comparing it with a
    ''' numeric code needs trimming or an explicit conversion first.
    ''' </summary>
    Friend WithEvents txtCreditCode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' When no item is chosen, SelectedIndex is -1 and SelectedItem is Nothing, so code that reads
    ''' the chosen basis type must test for that before casting the item.
    ''' </summary>
    Friend WithEvents cmbAlgemeenGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmdAlgemeenVorigePeriode As System.Windows.Controls.Button
    Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox
    Friend WithEvents chkFinancialPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Amounts such as this are held as the String in Text, so any arithmetic needs a parse, and
    ''' the culture matters: Decimal.Parse("1.250") gives 1.25 under the invariant culture but 1250
    ''' under nl-NL, where the period groups thousands.
    ''' </summary>
    Friend WithEvents txtResultAfterTaxExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtResultExtraordinaryItems As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Empty text or text with letters makes Decimal.Parse throw a FormatException, whereas
    ''' Decimal.TryParse returns False and leaves its result at 0. That choice decides whether a
    ''' blank amount stops a calculation or counts as zero.
    ''' </summary>
    Friend WithEvents txtResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
    Friend WithEvents txtNetResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A ScrollViewer holds a single Content element and shows scroll bars when that element is
    ''' larger than the visible area, so more than one child must sit inside a panel first.
    ''' </summary>
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' An Expander shows its Content only while IsExpanded is True and raises Expanded and
    ''' Collapsed as it toggles. The controls inside it still exist while it is collapsed, so their
    ''' fields can be read or set without opening it.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoGeneralPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccountingPoliciesBalanceSheet As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPoliciesBalanceSheet As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingEstimates As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingEstimates As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    Friend WithEvents lvwGrondslagenStelselwijzigingen As SortableWPFGridView.SortableListView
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
    Friend WithEvents expGrondslagenPassiva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsDescription As System.Windows.Controls.TextBlock
    Friend WithEvents scrToelichtingBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents stpToelichtingBalans As System.Windows.Controls.StackPanel
    Friend WithEvents expToelichtingBalansTallano As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As System.Windows.Controls.TextBox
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
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroupDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityGroupDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVoorzieningen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoProvisionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each of these Specification buttons is a separate WithEvents field, so each needs its own
    ''' handler or one shared handler that lists all of them after Handles, separated by commas, and
    ''' then tells them apart through the sender argument.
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
    Friend WithEvents expToelichtingBalansZekerheden As System.Windows.Controls.Expander
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' A Grid places its children by the attached Grid.Row and Grid.Column values, and a child that
    ''' sets neither sits in the first row and first column.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssetsReversal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox keeps its own Text. It changes only when code or a binding sets it, not on its
    ''' own when the four impairment boxes above change.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Popup renders its Child in its own top-level window only while IsOpen is True. With
    ''' StaysOpen at its default of True it stays open until code sets IsOpen to False, and with
    ''' StaysOpen False a click outside closes it.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Controls inside a Popup are created when the window's content is loaded, not when IsOpen
    ''' turns True, so their Text can be filled before the popup opens.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox
    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtAdministrationCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtAccommodationCostsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox
    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox
    Friend WithEvents txtCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Grid
    Friend WithEvents txtInfoChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Like every amount box, this one holds a String. In VB, "100" + "25" with both operands
    ''' String concatenates to "10025", so figures taken from these boxes must be converted before
    ''' they are added or subtracted.
    ''' </summary>
    Friend WithEvents txtChangeAccountingPoliciesCommercialEquity As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesTaxImpactAdjustments As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesFiscalEquity As System.Windows.Controls.TextBox
    Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
    ''' <summary>
    ''' Nothing in these declarations links this check box to the date picker below it, so a change
    ''' to one reaches the other only through code in this class.
    ''' </summary>
    Friend WithEvents chkDocumentAdoptionStatusVorigePeriode As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDateVorigePeriode As BRANODEX.DatePicker
    ''' <summary>
    ''' The previous-period activities list is a separate control from
    ''' lvwToelichtingWenvActiviteiten at 722, so each needs its own items.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteitenVorigePeriode As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' These previous-period employee counts mirror 783–785 by name. Each side must be filled on
    ''' its own.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These counts are also plain Text, and nothing in these declarations relates the three
    ''' previous-period employee boxes to each other.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Val reads digits up to the first character it cannot use: Val("10") gives 10, but Val("1,5")
    ''' stops at the comma and returns 1, unlike a culture-aware parse that could read it as 1.5 or
    ''' fail.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox

End Class
End Namespace
