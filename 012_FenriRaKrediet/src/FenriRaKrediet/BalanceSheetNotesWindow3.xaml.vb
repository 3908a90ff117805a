Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ' points to PMmisc stored in db
    Private sPersoneelsID As String

    ' db can be passed between parent and child 

    '<summary>Current Rel_ID of Active Customer</summary>
    '<summary>Current BedrijfsNaam of Active Customer</summary>
    '<summary>Current Persoon_ID of Active (logged on) Gebruiker</summary>
    '<summary>Current Persoon_ID of Active Customer</summary>

    '<summary>Current PM_RelatiePicker_Rapport_ID of Active Document</summary>
    '<summary>Current MijnPM_Klanten Indicator (the other option is MijnPM_Prospecten) of Active Document</summary>
    '<summary>Current RapportageJaar of Active Document</summary>
    '<summary>Current Verzonden Indicator of Active Document</summary>
    '<summary>Current Vervallen Indicator of Active Document</summary>
    '<summary>Current Particulieren Indicator of Active Document</summary>

    '<summary>Subtitle Information</summary>

    ' Diverse controle informatie
    ' -----------------------------------------------------------
    '<summary>Opgestart Rapportagejaar is dynamisch (eindejaar van de rapportageperiode) en hangt af van het aangemaakte document 
    'in relatie met de werkelijke (actuele) situatie (verleden/nu/toekomst)</summary>
    '<summary>Rapportageperiode = actieve periode (jaar en model = ook wel scenario/dimensie genoemd)</summary>
    '<summary>Boolean indicator om aan te geven dat de vorige periode (jaar en model = ook wel scenario/dimensie genoemd) 
    'opgenomen moet worden in banklaag</summary>
    '<summary>Boolean indicator om aan te geven dat de vorige periode vanuit systeem relatie moet worden opgenomen in banklaag,
    'die uit relaties van vorig jaar past alleen en kan pas na opstarten van rapportage bij handmatig invoegen worden aangepast</summary>
    '<summary>Boolean indicator om aan te geven dat DataSetKrediet2010 is gevuld en gecontroleerd</summary>
    '<summary>Boolean indicator om aan te geven dat DataSetKrediet2010 is verzonden</summary>
    '<summary>Boolean indicator om aan te geven dat, na de eerste keer opstarten, een nieuwe periode en/of vorige periode is aangepast/aangemaakt, 
    'dan wel de relatie afwijkend is bij opstarten</summary>

    ' Actieve grondslagen voor omzetting naar XBRL-export
    ' -----------------------------------------------------------
    '<summary>Actieve rechtsvorm van de relatie</summary>
    '<summary>Actieve jaarrekeningtype van de relatie</summary>
    '<summary>Actieve grondslagtype van de relatie</summary>

    ' Informatie bijhouden die tijdens laden van BalanceSheetNotesWindow3 wordt veranderd
    ' -----------------------------------------------------------
    '<summary>Gemaakte keuzes bij Opstarten van Andere Klant wegens andere configuratie van KrediNet rapportagemodule </summary>

    ' Informatie overnemen van andere rapportagemodules in KrediNet (v.w.s. TordeLix)
    ' -----------------------------------------------------------
    '<summary>RapportageJaar van TordeLix van actuele klant als check opstarten KrediNet rapportagemodule</summary>
    '<summary>RapportagePeriode van TordeLix van actuele klant als check opstarten KrediNet rapportagemodule</summary>
    '<summary>Vorig jaar van RapportageJaar van TordeLix van actuele klant, voor vergelijking</summary>
    '<summary>Vorige periode van RapportagePeriode van TordeLix van actuele klant, voor vergelijking</summary>
    '<summary>Grondslag: commercieel (False) of fiscaal (True) van TordeLix van actuele klant als check opstarten KrediNet rapportagemodule</summary>

    ' Tijdelijke informatie, onthouden tijdens laden van BalanceSheetNotesWindow3
    ' -----------------------------------------------------------
    '<summary>Actieve rapportage in KrediNet preferentiescherm voor wisseling tussen commercieel/fiscaal</summary>
    '<summary>Actieve periode in KrediNet preferentiescherm voor wisseling tussen commercieel/fiscaal</summary>
    '<summary>Vorig jaar in KrediNet preferentiescherm voor wisseling tussen commercieel/fiscaal</summary>
    '<summary>Vorige periode in KrediNet preferentiescherm voor wisseling tussen commercieel/fiscaal</summary>
    '<summary>Grondslag: commercieel (False) of fiscaal (True) in KrediNet preferentiescherm voor wisseling tussen commercieel/fiscaal</summary>

    ' Krediet 2012 (set)
    ' -----------------------------------------------------------
    '<summary>DataSet Stichting XBRL Kredietrapportage Nederland 2012</summary>

    ' Krediet 2012 (tables)
    ' -----------------------------------------------------------
    '<summary>Virtuele DataTable PM_Krediet</summary>
    '<summary>Virtuele DataTable PM_Krediet_Algemeen</summary>
    '<summary>Virtuele DataTable PM_Krediet_Balans</summary>
    '<summary>Virtuele DataTable PM_Krediet_Wenv</summary>
    '<summary>Virtuele DataTable PM_Krediet_Grondslagen</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Balans</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Wenv</summary>
    '<summary>Virtuele DataTable PM_Krediet_Overige_Toelichtingen</summary>
    '<summary>Virtuele DataTable PM_Krediet_Overige_Gegevens</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Balans_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Balans_BancairRegistergoederen_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Balans_BancairVorderingen_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Balans_BancairVerplichtingen_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Grondslagen_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Toelichting_Wenv_Meervoudig</summary>
    '<summary>Virtuele DataTable PM_Krediet_Overige_Toelichtingen_Meervoudig</summary>

    ' Temporaty ID's for meervoudig items
    ' -----------------------------------------------------------
    '<summary>Toevoegen nieuwe toelichting meervoudig ToelichtingBalans</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig ToelichtingBalans - BancairRegistergoederen</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig ToelichtingBalans - BancairVorderingen</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig ToelichtingBalans - BancairVerplichtingen</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig Toelichting Wenv</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig Grondslagen Stelselwijzigingen</summary>
    '<summary>Toevoegen nieuwe toelichting meervoudig Overige Toelichtingen</summary>

    ' Temporaty vars, holds current variables
    ' -----------------------------------------------------------
    '<summary>For a meervoudig ID, to delete or copy value single to same kind of meervoudig element</summary>
    '<summary>For a meervoudig listview, to delete or copy value single to same kind of meervoudig element</summary>
    '<summary>For a meervoudig datatable, to delete or copy value single to same kind of meervoudig element</summary>
    '<summary>For a meervoudig value that has to be copied to single value textbox</summary>
    '<summary>For a meervoudig tabitem textbox, to enable/disable single values after changing meervoudig values</summary>
    '<summary>For a meervoudig tabitem textbox, in Toelichting Balans for Balance Sheet</summary>

    ' Hieronder worden variabelen opgenomen die moeten worden gebruikt bij het genereren van XBRL Instance
    ' -----------------------------------------------------------
    '<summary>Titel 1, moet ook worden gebruikt als filenaam voor verzenden naar KVK ipv PM-Export.Xml</summary>
    '<summary>Titel 2, moet ook worden gebruikt als subdir voor verzenden naar KVK ipv 1 (koppeling met KVK-Gegevens)</summary>
    '<summary>Kolommen, ook activeren na renamen in ...
    ' 1 = alleen actieve periode (huidig jaar en dit model)
    ' 2 = actieve periode en vorige periode (vorig jaar en dit model)</summary>

    '<summary>Rapportages in ...
    ' 0 = niet opnemen
    ' 1 = alleen actieve jaar opnemen
    ' 2 = ook vorige jaar opnemen</summary>

    ' Instance Context
    ' -----------------------------------------------------------
    '<summary>Section 8.5.2, No. 8242, from Taxonomy xxx.xsd</summary>
    '<summary>Section 8.5.2, No. 8243, from Taxonomy xxx.xsd</summary>
    '<summary>Section 8.5.2, No. 8267, from Taxonomy xxx.xsd</summary>
    '<summary>Section 8.5.2, No. 8268, from Taxonomy xxx.xsd</summary>
    '<summary>Section 8.5.2, No. 8242 en 8243, from Taxonomy xxx.xsd (Balance Sheet Base Element)</summary>
    '<summary>Section 8.5.2, No. 8267 en 8268, from Taxonomy xxx.xsd (Balance Sheet Base Element)</summary>

    ' Suffix Context
    ' -----------------------------------------------------------

    ' Databridge URL etc.
    ' -----------------------------------------------------------

    ' Accountcode, Accountname, AccountValue
    ' -----------------------------------------------------------

    ' Common, XbrlORg, SBRManager URL
    ' -----------------------------------------------------------
    '<summary>Generated XBRL instances moeten verwijzen naar definitieve xsd-waarden op XBRLORG</summary>

    ' Meldingen aan gebruiker
    ' -----------------------------------------------------------
    '<summary>Elke keer verhogen, bij max melding toch verzenden</summary>
    '<summary>Element: titel
    'Array: omschrijving met datatype</summary>

    '<summary>Inlezen van de juiste export XML via Semansys</summary>
    '<summary>Inlezen van de juiste map XML via Semansys</summary>

    '<summary>Apart formaat datum voor XML-output xBRL</summary>
    '<summary>Apart formaat datum voor XML-output xBRL om op te nemen in XML-instance Document</summary>

    '<summary>ToolTipBalance Base</summary>
    '<summary>Omschrijving TordeLix</summary>

#Region " ScrollBar van ScrollViewers bewaren "

    '<summary>Sla de scroll positie van de ScrollViewer op voor een deel van BalanceSheetNotesWindow3</summary>

#End Region

    ''' <summary>
    ''' Declared WithEvents with the window's own type. A method with a Handles clause on
    ''' frmKrediet2012 reacts only to the instance held in this field. Assigning another instance
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents frmKrediet2012 As BalanceSheetNotesWindow3
    ''' <summary>
    ''' Every control below is Friend WithEvents. Friend lets any code in the same assembly reach
    ''' the control, and WithEvents is what a Handles clause needs. Dropping WithEvents from one
    ''' field stops every method that handles its events from compiling.
    ''' </summary>
    Friend WithEvents LayoutRoot As Grid
    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    Friend WithEvents mnuOpslaan As MenuItem
    Friend WithEvents mnuRapportageVerwijderen As MenuItem
    Friend WithEvents mnuRapportageTordeLix As MenuItem
    Friend WithEvents mnuTordeLixPeriode As MenuItem
    Friend WithEvents mnuAndereKlant As MenuItem
    Friend WithEvents mnuOorspronkelijkeKlant As MenuItem
    ''' <summary>
    ''' The year items run from 2017 down to 2009 and leave out 2012, the year of the
    ''' DataSetKredietrapportage2012 held in PMdsXbrl.
    ''' </summary>
    Friend WithEvents mnuKredietrapportage2017 As MenuItem
    Friend WithEvents mnuKredietrapportage2016 As MenuItem
    Friend WithEvents mnuKredietrapportage2015 As MenuItem
    Friend WithEvents mnuKredietrapportage2014 As MenuItem
    Friend WithEvents mnuKredietrapportage2013 As MenuItem
    Friend WithEvents mnuKredietrapportage2011 As MenuItem
    Friend WithEvents mnuKredietrapportage2010 As MenuItem
    Friend WithEvents mnuKredietrapportage2009 As MenuItem
    Friend WithEvents mnuTordeLix As MenuItem
    Friend WithEvents mnuSBRManager As MenuItem
    Friend WithEvents imgGeblokkeerd As Image
    Friend WithEvents imgVrij As Image
    Friend WithEvents cmdControleren As Button
    Friend WithEvents cmdVerzenden As Button
    Friend WithEvents tbCtrl As TabControl
    Friend WithEvents tabAlgemeen As TabItem
    Friend WithEvents scrAlgemeen As ScrollViewer
    Friend WithEvents grdAlgemeen As Grid
    Friend WithEvents txtNamebusiness As TextBox
    Friend WithEvents txtStatutoryNameEntity As TextBox
    ''' <summary>
    ''' This is PM.DatePicker, not the WPF DatePicker, so its value properties and events come from
    ''' the PM library.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentEntity As BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsEntity As BRANODEX.DatePicker
    Friend WithEvents cmbLegalForm As ComboBox
    Friend WithEvents txtEmailAddressFull As TextBox
    Friend WithEvents txtbankcd_RegistrationChamberOfCommerce As TextBox
    ''' <summary>
    ''' chkAlgemeenVestigingsAdres and chkAlgemeenStatutairAdres are RadioButtons, not CheckBoxes.
    ''' When they share a group, checking one unchecks the other. The CheckBoxes that follow toggle
    ''' on their own.
    ''' </summary>
    Friend WithEvents chkAlgemeenVestigingsAdres As RadioButton
    Friend WithEvents chkAlgemeenStatutairAdres As RadioButton
    Friend WithEvents chkAlgemeenPostbusAdres As CheckBox
    Friend WithEvents chkAlgemeenPostbusAdres_Stat As CheckBox
    Friend WithEvents chkAlgemeenBuitenlandsAdres As CheckBox
    Friend WithEvents txtInfoAlgemeenGewoonAdres As TextBlock
    ''' <summary>
    ''' Each address field is declared three times, with the suffixes _Stat, NL and Abroad. The
    ''' three variants keep the same order through this whole block.
    ''' </summary>
    Friend WithEvents txtStreetNameNL_Stat As TextBox
    Friend WithEvents txtStreetNameNL As TextBox
    Friend WithEvents txtStreetNameAbroad As TextBox
    Friend WithEvents txtHouseNumberNL_Stat As TextBox
    Friend WithEvents txtHouseNumberNL As TextBox
    Friend WithEvents txtHouseNumberAbroad As TextBox
    Friend WithEvents txtHouseNumberAdditionNL_Stat As TextBox
    Friend WithEvents txtHouseNumberAdditionNL As TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As TextBox
    Friend WithEvents txtInfoAlgemeenPostbusAdres As TextBlock
    Friend WithEvents txtPOBoxNumberNL_Stat As TextBox
    Friend WithEvents txtPOBoxNumberNL As TextBox
    Friend WithEvents txtPOBoxNumberAbroad As TextBox
    Friend WithEvents txtPostalCodeNL_Stat As TextBox
    Friend WithEvents txtPostalCodeNL As TextBox
    Friend WithEvents txtPostalCodeAbroad As TextBox
    Friend WithEvents txtPlaceOfResidenceNL_Stat As TextBox
    Friend WithEvents txtPlaceOfResidenceNL As TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As TextBox
    Friend WithEvents txtNameRegionNL_Stat As TextBox
    Friend WithEvents txtNameRegionNL As TextBox
    Friend WithEvents txtNameRegionAbroad As TextBox
    Friend WithEvents txtCountryNameISO_NL_Stat As TextBox
    Friend WithEvents txtCountryNameISO_NL As TextBox
    Friend WithEvents txtCountryNameISO_Abroad As TextBox
    Friend WithEvents cmdAlgemeenLandcode As Button
    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As TextBlock
    Friend WithEvents txtDescriptionLocationNL_Stat As TextBox
    Friend WithEvents txtDescriptionLocationNL As TextBox
    Friend WithEvents txtDescriptionLocationAbroad As TextBox
    Friend WithEvents txtNameIntermediary As TextBox
    Friend WithEvents txtDomicileIntermediary As TextBox
    Friend WithEvents chkHTCovenantIntermediary As CheckBox
    Friend WithEvents txtQualificationIntermediary As TextBox
    Friend WithEvents txtNameCompiler As TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As TextBox
    Friend WithEvents txtEmailAddressIntermediary As TextBox
    Friend WithEvents txtAccountNumberBank As TextBox
    Friend WithEvents txtCreditCode As TextBox
    Friend WithEvents cmbBankName As ComboBox
    Friend WithEvents txtSquareMeterSalesSurface As TextBox
    Friend WithEvents txtNumberLocations As TextBox
    Friend WithEvents txtSbiBusinessCode As TextBox
    Friend WithEvents cmbAlgemeenGrondslagType As ComboBox
    Friend WithEvents cmbFinancialStatementType As ComboBox
    Friend WithEvents chkVorigePeriodeOpnemen As CheckBox
    Friend WithEvents cmdAlgemeenVorigePeriode As Button
    Friend WithEvents chkExclusiveVAT As CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As ComboBox
    Friend WithEvents chkFinancialPeriodDifferentThanAnnualStatus As CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As Button
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As TextBlock
    Friend WithEvents txtGoingConcernDisclosure As TextBox
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As TextBlock
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As TextBox
    Friend WithEvents txtInfoGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As TextBlock
    Friend WithEvents txtGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As TextBox
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As TextBox
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As Button
    Friend WithEvents tabBalans As TabItem
    ''' <summary>
    ''' chkBalansHuidige and chkBalansVorige are RadioButtons, so within one group checking one
    ''' unchecks the other.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As RadioButton
    Friend WithEvents chkBalansVorige As RadioButton
    Friend WithEvents txtInfoBalansFiscComm As TextBlock
    Friend WithEvents scrBalans As ScrollViewer
    Friend WithEvents cmdBalansTallanoNaarPassiva As Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As Button
    Friend WithEvents cmdBalansNaarToelichtingIva As Button
    Friend WithEvents txtCostsIncorporationShareIssue As TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As TextBox
    Friend WithEvents txtGoodwill As TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As TextBox
    Friend WithEvents txtIntangibleAssets As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenMva As Button
    Friend WithEvents cmdBalansNaarToelichtingMva As Button
    Friend WithEvents txtBusinessPremises As TextBox
    Friend WithEvents txtLand As TextBox
    Friend WithEvents cmdBalansSpecificatieGebouwen As Button
    Friend WithEvents txtLandAndBuildings As TextBox
    Friend WithEvents txtLesseesInvestments As TextBox
    Friend WithEvents txtInvestmentProperty As TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As Button
    Friend WithEvents txtAircraftsBalanceSheetValue As TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As Button
    Friend WithEvents txtShipsBalanceSheetValue As TextBox
    Friend WithEvents txtMachinery As TextBox
    Friend WithEvents txtTangibleAssetsOther As TextBox
    Friend WithEvents txtFixturesAndFittings As TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As TextBox
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As Button
    Friend WithEvents txtConstructionInProgressPrepaymentsPropertyPlantEquipment As TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As TextBox
    Friend WithEvents txtPropertyPlantEquipment As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As Button
    Friend WithEvents cmdBalansNaarToelichtingFva As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNoncurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNoncurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As TextBox
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtPensionPayablesCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As TextBox
    Friend WithEvents txtDividendsPayables As TextBox
    Friend WithEvents txtAccrualsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherCurrent As TextBox
    Friend WithEvents txtLiabilitiesCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    Friend WithEvents txtEquityAndLiabilities As TextBox
    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button
    Friend WithEvents tabWenv As TabItem
    ''' <summary>
    ''' chkWenvHuidige and chkWenvVorige are RadioButtons, so within one group checking one unchecks
    ''' the other.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As RadioButton
    Friend WithEvents chkWenvVorige As RadioButton
    Friend WithEvents txtInfoWenvFiscComm As TextBlock
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As Button
    Friend WithEvents txtNetRevenue As TextBox
    Friend WithEvents txtChangesConstructionContracts As TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As TextBox
    Friend WithEvents txtCapitalisedProductionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtOperatingIncomeOther As TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As Button
    Friend WithEvents txtPrivateUseOwnBusiness As TextBox
    Friend WithEvents txtOperatingIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As Button
    Friend WithEvents txtCostsRawMaterialsConsumables As TextBox
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As Button
    Friend WithEvents txtEmployeeBenefitsExpenses As TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As Button
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents txtChangesInValueIntangibleTangibleAssets As TextBox
    Friend WithEvents txtImpairmentCurrentAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As Button
    Friend WithEvents txtOperatingExpensesOther As TextBox
    Friend WithEvents txtOperatingExpenses As TextBox
    Friend WithEvents txtOperatingResult As TextBox
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As TextBox
    Friend WithEvents txtInvestmentPropertyRevaluations As TextBox
    Friend WithEvents txtRevaluationReserveRelease As TextBox
    Friend WithEvents txtGovernmentGrants As TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As Button
    Friend WithEvents txtInterestIncomeRelatedIncome As TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As TextBox
    Friend WithEvents txtChangesValueReceivablesNoncurrentSecurities As TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As TextBox
    Friend WithEvents txtShareInResultsPartners As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtShareInResultsParticipatingInterests As TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As Button
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As TextBox
    Friend WithEvents txtInfoResultOrdinaryActivities As TextBlock
    Friend WithEvents txtResultOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As Button
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBaten As Button
    Friend WithEvents txtExtraordinaryIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneLasten As Button
    Friend WithEvents txtExtraordinaryExpenses As TextBox
    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As TextBlock
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As TextBox
    Friend WithEvents txtResultAfterTaxExtraordinaryItems As TextBox
    Friend WithEvents txtResultExtraordinaryItems As TextBox
    Friend WithEvents txtResultAfterTax As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As TextBox
    Friend WithEvents txtInfoNetResultAfterTax As TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As Button
    Friend WithEvents txtNetResultAfterTax As TextBox
    Friend WithEvents txtInfoTotalResult As TextBlock
    Friend WithEvents txtTotalResult As TextBox
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents scrGrondslagen As ScrollViewer
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents stpGrondslagen As StackPanel
    Friend WithEvents expGrondslagenAlgemeen As Expander
    Friend WithEvents txtInfoGeneralPolicies As TextBlock
    Friend WithEvents txtGeneralPolicies As TextBox
    Friend WithEvents txtInfoAccountingPoliciesBalanceSheet As TextBlock
    Friend WithEvents txtAccountingPoliciesBalanceSheet As TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As TextBox
    Friend WithEvents txtInfoChangeAccountingEstimates As TextBlock
    Friend WithEvents txtChangeAccountingEstimates As TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox
    Friend WithEvents expGrondslagenStelselwijzigingen As Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As TextBlock
    Friend WithEvents txtChangeAccountingPolicies As TextBox
    ''' <summary>
    ''' This is a SortableWPFGridView.SortableListView, not the plain ListView that currentListView
    ''' is typed as. Assigning it to currentListView compiles only if it derives from ListView, and
    ''' the same holds for the other SortableListView fields.
    ''' </summary>
    Friend WithEvents lvwGrondslagenStelselwijzigingen As SortableWPFGridView.SortableListView
    Friend WithEvents expGrondslagenTallano As Expander
    Friend WithEvents txtInfoAssetsPolicy As TextBlock
    Friend WithEvents txtAssetsPolicy As TextBox
    Friend WithEvents txtInfoAssetsNoncurrentPolicy As TextBlock
    Friend WithEvents txtAssetsNoncurrentPolicy As TextBox
    Friend WithEvents txtInfoIntangibleAssetsPolicy As TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As TextBox
    Friend WithEvents txtInfoFinancialAssetsPolicy As TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As TextBox
    Friend WithEvents txtInfoAssetsCurrentPolicy As TextBlock
    Friend WithEvents txtAssetsCurrentPolicy As TextBox
    Friend WithEvents txtInfoInventoriesPolicy As TextBlock
    Friend WithEvents txtInventoriesPolicy As TextBox
    Friend WithEvents txtInfoConstructionContractsPolicy As TextBlock
    Friend WithEvents txtConstructionContractsPolicy As TextBox
    Friend WithEvents txtInfoReceivablesPolicy As TextBlock
    Friend WithEvents txtReceivablesPolicy As TextBox
    Friend WithEvents txtInfoAccruedIncomePolicy As TextBlock
    Friend WithEvents txtAccruedIncomePolicy As TextBox
    Friend WithEvents txtInfoSecuritiesPolicy As TextBlock
    Friend WithEvents txtSecuritiesPolicy As TextBox
    Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As TextBlock
    Friend WithEvents txtCashAndCashEquivalentsPolicy As TextBox
    Friend WithEvents expGrondslagenPassiva As Expander
    Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicy As TextBox
    Friend WithEvents txtInfoEquityPolicy As TextBlock
    Friend WithEvents txtEquityPolicy As TextBox
    Friend WithEvents txtInfoProvisionsPolicy As TextBlock
    Friend WithEvents txtProvisionsPolicy As TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsDescription As TextBlock
    Friend WithEvents txtProvisionPensionObligationsDescription As TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsValuationMethods As TextBlock
    Friend WithEvents txtProvisionPensionObligationsValuationMethods As TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsActuarialAssumptions As TextBlock
    Friend WithEvents txtProvisionPensionObligationsActuarialAssumptions As TextBox
    Friend WithEvents txtInfoLiabilitiesNoncurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As TextBox
    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesCurrentPolicy As TextBox
    Friend WithEvents expGrondslagenResultaat As Expander
    Friend WithEvents txtInfoAccountingPoliciesIncomeStatement As TextBlock
    Friend WithEvents txtAccountingPoliciesIncomeStatement As TextBox
    Friend WithEvents txtInfoOperatingIncomePolicy As TextBlock
    Friend WithEvents txtOperatingIncomePolicy As TextBox
    Friend WithEvents txtInfoOperatingExpensesPolicy As TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As TextBox
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As TextBox
    Friend WithEvents txtInfoExtraordinaryIncomePolicy As TextBlock
    Friend WithEvents txtExtraordinaryIncomePolicy As TextBox
    Friend WithEvents txtInfoExtraordinaryExpensesPolicy As TextBlock
    Friend WithEvents txtExtraordinaryExpensesPolicy As TextBox
    Friend WithEvents cmdGrondslagenVervers As Button
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    Friend WithEvents scrToelichtingBalans As ScrollViewer
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents stpToelichtingBalans As StackPanel
    Friend WithEvents expToelichtingBalansTallano As Expander
    Friend WithEvents expToelichtingBalansIva As Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As TextBox
    Friend WithEvents txtInfoIntangibleAssetsLimitedOwnership As TextBlock
    Friend WithEvents txtIntangibleAssetsLimitedOwnership As TextBox
    Friend WithEvents expToelichtingBalansMva As Expander
    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentLimitedOwnership As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentLimitedOwnership As TextBox
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As Button
    Friend WithEvents cmdBusinessPremisesWithSoilSpecification As Button
    Friend WithEvents cmdAircraftsSpecification As Button
    Friend WithEvents cmdShipsSpecification As Button
    Friend WithEvents expToelichtingBalansFva As Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As TextBox
    Friend WithEvents txtInfoParticipatingInterestsDisclosure As TextBlock
    Friend WithEvents txtParticipatingInterestsDisclosure As TextBox
    Friend WithEvents txtLiabilitiesCurrentDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As TextBox
    Friend WithEvents expToelichtingBalansZekerheden As Expander
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As Button
    Friend WithEvents expToelichtingBalansNubb As Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As TextBox
    Friend WithEvents txtContingentLiabilitiesOther As TextBox
    Friend WithEvents expToelichtingBalansNubbVoorwaardelijke As Expander
    Friend WithEvents txtInfoContingentLiabilitiesLiabilityClaim As TextBlock
    Friend WithEvents txtContingentLiabilitiesLiabilityClaim As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesPurchaseCommitments As TextBlock
    Friend WithEvents txtContingentLiabilitiesPurchaseCommitments As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuarantees As TextBlock
    Friend WithEvents txtContingentLiabilitiesGuarantees As TextBox
    Friend WithEvents expToelichtingBalansNubbNietVerwerkte As Expander
    Friend WithEvents txtInfoInventoriesPurchaseCommitments As TextBlock
    Friend WithEvents txtInventoriesPurchaseCommitments As TextBox
    Friend WithEvents txtInfoArrangementsNotCompletedDisclosure As TextBlock
    Friend WithEvents txtArrangementsNotCompletedDisclosure As TextBox
    Friend WithEvents txtInfoDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBlock
    Friend WithEvents txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBox
    Friend WithEvents expToelichtingBalansNubbMeerjarige As Expander
    Friend WithEvents txtInfoRentalObligationDisclosure As TextBlock
    Friend WithEvents txtRentalObligationDisclosure As TextBox
    Friend WithEvents cmdRentContractsSpecification As Button
    Friend WithEvents txtRentContracts As TextBox
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As Button
    Friend WithEvents txtContractsOperatingLease As TextBox
    Friend WithEvents txtNumberOperatingLeaseContracts As TextBox
    Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As TextBlock
    Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As TextBox
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As TextBox
    Friend WithEvents tabToelichtingWenv As TabItem
    Friend WithEvents cmdToelichtingWenvVervers As Button
    Friend WithEvents scrToelichtingWenv As ScrollViewer
    Friend WithEvents grdToelichtingWenv As Grid
    Friend WithEvents stpToelichtingWenv As StackPanel
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As TextBox
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableWPFGridView.SortableListView
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As TextBox
    Friend WithEvents expToelichtingWenvBedrijfskosten As Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As TextBox
    Friend WithEvents cmdDirectorsSupervisoryDirectorsSpecification As Button
    Friend WithEvents txtNumberOfDirectorsInFTEs As TextBox
    Friend WithEvents txtInfoNumberOfPartnersInFTEs As TextBlock
    Friend WithEvents cmdPartnersSpecification As Button
    Friend WithEvents txtNumberOfPartnersInFTEs As TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBlock
    Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As Button
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As TextBox
    ''' <summary>
    ''' A WPF Popup shows only while IsOpen is True and renders in its own top-level window. It does
    ''' not scroll with the tab content or move with its ScrollViewer.
    ''' </summary>
    Friend WithEvents PopupNieuw As Popup
    Friend WithEvents chkPopupBestaand As CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As ComboBox
    Friend WithEvents cmdPopupNieuwBevestigen As Button
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As Popup
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As TextBox
    Friend WithEvents PopupToelichtingBalans As Popup
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As TextBlock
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
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As Grid
    Friend WithEvents txtConstructionInProgress As TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As TextBox
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As Grid
    Friend WithEvents txtSecuritiesOtherNotListedOnStockMarket As TextBox
    Friend WithEvents txtSecuritiesOtherListedOnStockMarket As TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As TextBox
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As Grid
    Friend WithEvents txtTradeReceivablesNominal As TextBox

End Class
End Namespace
