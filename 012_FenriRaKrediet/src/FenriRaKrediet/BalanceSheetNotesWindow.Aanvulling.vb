Imports System.Data.Entity
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Xml
Imports BRANODEX
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports FenriRaKrediet.WebServiceSBR

' Members this window's code calls that its own files lack, taken from the window that holds them, and the connection
' of its view (frmKrediet2017.xaml).
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow

    ''' <summary>
    ''' The view connects its named elements to the fields of the same name (the window declares them itself, so the
    ''' markup compiler's code for the view stays out) and its handlers by the ids the markup compiler gave them.
    ''' </summary>
    Public Sub Connect(connectionId As Integer, target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        Dim element As FrameworkElement = TryCast(target, FrameworkElement)
        If element IsNot Nothing AndAlso element.Name <> "" Then
            Dim veld As PropertyInfo = GetType(BalanceSheetNotesWindow).GetProperty(element.Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If veld IsNot Nothing Then veld.SetValue(Me, target)
        End If
        Select Case connectionId
            Case 1 : AddHandler frmKrediet2017.ContentRendered, AddressOf frmKrediet_ContentRendered : AddHandler frmKrediet2017.Closing, AddressOf frmKrediet_Closing
            Case 2 : AddHandler CType(target,System.Windows.Controls.MenuItem).Click, AddressOf mnuVrijgeven_Click
            Case 3 : AddHandler CType(target,System.Windows.Controls.MenuItem).Click, AddressOf mnuToevoegen_Click
            Case 4 : AddHandler CType(target,System.Windows.Controls.MenuItem).Click, AddressOf mnuVerwijderen_Click
            Case 7 : AddHandler CType(target,System.Windows.Controls.Menu).MouseEnter, AddressOf Menu_MouseEnter
            Case 8 : AddHandler mnuOpslaan.Click, AddressOf mnuOpslaan_Click
            Case 9 : AddHandler mnuRapportageVerwijderen.Click, AddressOf mnuRapportageVerwijderen_Click
            Case 10 : AddHandler mnuRapportageTordeLix.Click, AddressOf mnuRapportageTordeLix_Click
            Case 11 : AddHandler mnuTordeLixPeriode.Click, AddressOf mnuTordeLixPeriode_Click
            Case 12 : AddHandler mnuAndereKlant.Click, AddressOf mnuAndereKlant_Click
            Case 13 : AddHandler mnuOorspronkelijkeKlant.Click, AddressOf mnuOorspronkelijkeKlant_Click
            Case 14 : AddHandler mnuKredietrapportage2016.Click, AddressOf mnuKredietrapportage2009_Click
            Case 15 : AddHandler mnuKredietrapportage2015.Click, AddressOf mnuKredietrapportage2009_Click
            Case 16 : AddHandler mnuKredietrapportage2014.Click, AddressOf mnuKredietrapportage2009_Click
            Case 17 : AddHandler mnuKredietrapportage2013.Click, AddressOf mnuKredietrapportage2009_Click
            Case 18 : AddHandler mnuKredietrapportage2012.Click, AddressOf mnuKredietrapportage2009_Click
            Case 19 : AddHandler mnuKredietrapportage2011.Click, AddressOf mnuKredietrapportage2009_Click
            Case 20 : AddHandler mnuKredietrapportage2010.Click, AddressOf mnuKredietrapportage2009_Click
            Case 21 : AddHandler mnuKredietrapportage2009.Click, AddressOf mnuKredietrapportage2009_Click
            Case 22 : AddHandler mnuTordeLix.Click, AddressOf mnuTordeLix_Click
            Case 23 : AddHandler mnuSBRManager.Click, AddressOf mnuSBRManager_Click
            Case 24 : AddHandler mnuSymbid.Click, AddressOf mnuSymbid_Click
            Case 25 : AddHandler CType(target,System.Windows.Controls.Button).Click, AddressOf cmdOpslaan
            Case 26 : AddHandler CType(target,System.Windows.Controls.Button).Click, AddressOf cmdHelp
            Case 27 : AddHandler CType(target,System.Windows.Controls.Button).Click, AddressOf cmdSluiten
            Case 30 : AddHandler CType(target,System.Windows.Controls.Button).Click, AddressOf cmdControleren_Click
            Case 31 : AddHandler CType(target,System.Windows.Controls.Button).Click, AddressOf cmdVerzenden_Click
            Case 35 : AddHandler tabAlgemeen.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabAlgemeen.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabAlgemeen.LostFocus, AddressOf tabBalans_LostFocus
            Case 38 : AddHandler txtBusinessNames.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtBusinessNames.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 39 : AddHandler txtvenjbw2i_LegalEntityName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtvenjbw2i_LegalEntityName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 40 : AddHandler txtPostalCodeLegalEntityRegisteredOffice.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPostalCodeLegalEntityRegisteredOffice.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 41 : AddHandler txtLegalEntityRegisteredOffice.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtLegalEntityRegisteredOffice.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 45 : AddHandler txtvenjbw2i_ChamberOfCommerceRegistrationNumber.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtvenjbw2i_ChamberOfCommerceRegistrationNumber.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 46 : AddHandler chkAlgemeenPostbusAdres.Checked, AddressOf chkAlgemeenPostbusAdres_Checked
            Case 49 : AddHandler txtStreetNameNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtStreetNameNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 50 : AddHandler txtStreetNameAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtStreetNameAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 51 : AddHandler txtHouseNumberNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtHouseNumberNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 52 : AddHandler txtHouseNumberAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtHouseNumberAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 53 : AddHandler txtHouseNumberAdditionNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtHouseNumberAdditionNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 54 : AddHandler txtHouseNumberAdditionAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtHouseNumberAdditionAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 56 : AddHandler txtPOBoxNumberNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPOBoxNumberNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 57 : AddHandler txtPOBoxNumberAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPOBoxNumberAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 58 : AddHandler txtPostalCodeNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPostalCodeNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 59 : AddHandler txtPostalCodeAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPostalCodeAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 60 : AddHandler txtPlaceOfResidenceNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPlaceOfResidenceNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 61 : AddHandler txtPlaceOfResidenceAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtPlaceOfResidenceAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 62 : AddHandler txtNameRegionNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtNameRegionNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 63 : AddHandler txtNameRegionAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtNameRegionAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 64 : AddHandler txtCountryNameNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtCountryNameNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 65 : AddHandler txtCountryNameAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtCountryNameAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 66 : AddHandler cmdAlgemeenLandcode.Click, AddressOf cmdAlgemeenLandcode_Click
            Case 68 : AddHandler txtDescriptionLocationNL.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtDescriptionLocationNL.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 69 : AddHandler txtDescriptionLocationAbroad.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtDescriptionLocationAbroad.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 71 : AddHandler txtnlcd2_FirstName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtnlcd2_FirstName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 72 : AddHandler txtnlcd2_FamilyName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtnlcd2_FamilyName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 73 : AddHandler txtOrganisationName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtOrganisationName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 74 : AddHandler txtTelephoneNumber.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtTelephoneNumber.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 75 : AddHandler txtEmailAddressFull.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtEmailAddressFull.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 76 : AddHandler txtNameIntermediary.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtNameIntermediary.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 77 : AddHandler txtDomicileIntermediary.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtDomicileIntermediary.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 78 : AddHandler txtQualificationIntermediary.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtQualificationIntermediary.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 79 : AddHandler txtNameCompiler.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtNameCompiler.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 80 : AddHandler txtTelephoneNumberIntermediary.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtTelephoneNumberIntermediary.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 81 : AddHandler txtEmailAddressIntermediary.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtEmailAddressIntermediary.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 82 : AddHandler txtAccountNumberBank.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtAccountNumberBank.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 83 : AddHandler txtBankName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtBankName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 84 : AddHandler txtSquareMeterSalesSurface.LostFocus, AddressOf txtNameBusiness_LostFocus
            Case 85 : AddHandler txtNumberLocations.LostFocus, AddressOf txtNameBusiness_LostFocus
            Case 86 : AddHandler txtSbiBusinessCode.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtSbiBusinessCode.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 88 : AddHandler cmdAlgemeenVorigePeriode.Click, AddressOf cmdAlgemeenVorigePeriode_Click
            Case 90 : AddHandler cmbBalanceSheetBeforeAfterAppropriationResults.SelectionChanged, AddressOf cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged
            Case 92 : AddHandler cmdAlgemeenRapportageperiodeAfwijkend.Click, AddressOf cmdAlgemeenRapportageperiodeAfwijkend_Click
            Case 99 : AddHandler txtDiscontinuedOperationsDisclosure.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtDiscontinuedOperationsDisclosure.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 101 : AddHandler txtMergersAcquisitionsDisclosure.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtMergersAcquisitionsDisclosure.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 103 : AddHandler txtGoingConcernDisclosure.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGoingConcernDisclosure.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 105 : AddHandler txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 107 : AddHandler txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 109 : AddHandler txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 110 : AddHandler txtGroupStructureUltimateParentName.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGroupStructureUltimateParentName.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 111 : AddHandler txtGroupStructureUltimateParentLocation.LostFocus, AddressOf txtNameBusiness_LostFocus : AddHandler txtGroupStructureUltimateParentLocation.MouseDoubleClick, AddressOf txtDocumentInformation_MouseDoubleClick
            Case 112 : AddHandler cmdAlgemeenSpecificatieConsolidatieVolledig.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 113 : AddHandler cmdAlgemeenSpecificatieConsolidatieDeels.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 114 : AddHandler cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 115 : AddHandler cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 116 : AddHandler cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 117 : AddHandler chkVorigePeriodeOpnemen.Click, AddressOf chkVorigePeriodeOpnemen_Click
            Case 118 : AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened : AddHandler cmbLegalEntityLegalForm.SelectionChanged, AddressOf cmbLegalEntityLegalForm_SelectionChanged
            Case 119 : AddHandler cmbDestinationBank.SelectionChanged, AddressOf cmbDestinationBank_SelectionChanged
            Case 120 : AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened : AddHandler cmbAlgemeenGrondslagType.SelectionChanged, AddressOf cmbAlgemeenGrondslagType_SelectionChanged
            Case 121 : AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened : AddHandler cmbFinancialStatementType.SelectionChanged, AddressOf cmbFinancialStatementType_SelectionChanged
            Case 122 : AddHandler tabBalans.LostFocus, AddressOf tabBalans_LostFocus : AddHandler tabBalans.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabBalans.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening
            Case 123 : AddHandler chkBalansHuidige.Click, AddressOf chkBalansHuidige_Click
            Case 124 : AddHandler chkBalansVorige.Click, AddressOf chkBalansHuidige_Click
            Case 128 : AddHandler cmdBalansTallanoNaarPassiva.Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 129 : AddHandler cmdBalansNaarGrondslagenIva.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 130 : AddHandler cmdBalansNaarToelichtingIva.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 131 : AddHandler txtCostsIncorporationShareIssue.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCostsIncorporationShareIssue.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCostsIncorporationShareIssue.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 132 : AddHandler txtPatentsTrademarksOtherRights.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPatentsTrademarksOtherRights.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPatentsTrademarksOtherRights.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 133 : AddHandler txtResearchAndDevelopmentCosts.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtResearchAndDevelopmentCosts.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtResearchAndDevelopmentCosts.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 134 : AddHandler txtGoodwill.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtGoodwill.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtGoodwill.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 135 : AddHandler txtPrepaymentsIntangibleAssets.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPrepaymentsIntangibleAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPrepaymentsIntangibleAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 136 : AddHandler txtIntangibleFixedAssetsOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtIntangibleFixedAssetsOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtIntangibleFixedAssetsOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 137 : AddHandler txtIntangibleAssets.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtIntangibleAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtIntangibleAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 138 : AddHandler cmdBalansSpecificatieInvesteringenMva.Click, AddressOf cmdToelichtingBalansInvesteringenMva_Click
            Case 139 : AddHandler cmdBalansNaarGrondslagenMva.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 140 : AddHandler cmdBalansNaarToelichtingMva.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 141 : AddHandler txtBuildings.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtBuildings.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtBuildings.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 142 : AddHandler txtLand.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLand.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLand.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 143 : AddHandler cmdBalansSpecificatieGebouwen.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 144 : AddHandler txtLandAndBuildings.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLandAndBuildings.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLandAndBuildings.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 145 : AddHandler txtLesseesInvestments.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLesseesInvestments.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLesseesInvestments.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 146 : AddHandler txtInvestmentProperties.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInvestmentProperties.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInvestmentProperties.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 147 : AddHandler cmdBalansSpecificatieVliegtuigen.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 148 : AddHandler txtAircraftsBalanceSheetValue.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAircraftsBalanceSheetValue.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAircraftsBalanceSheetValue.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 149 : AddHandler cmdBalansSpecificatieSchepen.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 150 : AddHandler txtShipsBalanceSheetValue.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtShipsBalanceSheetValue.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtShipsBalanceSheetValue.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 151 : AddHandler txtMachinery.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtMachinery.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtMachinery.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 152 : AddHandler txtTangibleAssetsOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTangibleAssetsOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTangibleAssetsOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 153 : AddHandler txtFixturesAndFittings.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtFixturesAndFittings.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtFixturesAndFittings.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 154 : AddHandler txtCarsAndOtherTransportMeans.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCarsAndOtherTransportMeans.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCarsAndOtherTransportMeans.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 155 : AddHandler cmdBalansSpecificatieVasteBedrijfsmiddelen.Click, AddressOf cmdToelichtingBalansVasteBedrijfsmiddelen_Click
            Case 156 : AddHandler txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 157 : AddHandler txtAssetsNotUsedInOperations.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAssetsNotUsedInOperations.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAssetsNotUsedInOperations.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 158 : AddHandler txtPropertyPlantEquipment.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPropertyPlantEquipment.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPropertyPlantEquipment.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 159 : AddHandler cmdBalansNaarGrondslagenFva.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 160 : AddHandler cmdBalansNaarToelichtingFva.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 161 : AddHandler cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 162 : AddHandler txtReceivablesShareholdersParticipatingInterestsNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesShareholdersParticipatingInterestsNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesShareholdersParticipatingInterestsNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 163 : AddHandler cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 164 : AddHandler txtReceivablesFromGroupCompaniesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesFromGroupCompaniesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesFromGroupCompaniesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 165 : AddHandler cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 166 : AddHandler txtReceivablesOtherRelatedPartiesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesOtherRelatedPartiesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesOtherRelatedPartiesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 167 : AddHandler cmdBalansSpecificatieDeelnemingen.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 168 : AddHandler txtInvestmentsInParticipatingInterestsInGroupCompanies.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInvestmentsInParticipatingInterestsInGroupCompanies.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInvestmentsInParticipatingInterestsInGroupCompanies.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 169 : AddHandler txtInvestmentsOtherRelatedParties.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInvestmentsOtherRelatedParties.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInvestmentsOtherRelatedParties.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 170 : AddHandler txtInvestmentsOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInvestmentsOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInvestmentsOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 171 : AddHandler cmdBalansSpecificatieOverigeEffecten.Click, AddressOf cmdToelichtingBalansOverigeEffecten_Click
            Case 172 : AddHandler txtSecuritiesOtherNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtSecuritiesOtherNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtSecuritiesOtherNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 173 : AddHandler cmdBalansSpecificatieLanglopendeVorderingenOverige.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 174 : AddHandler txtFinancialFixedAssetsOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtFinancialFixedAssetsOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtFinancialFixedAssetsOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 175 : AddHandler txtFinancialAssets.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtFinancialAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtFinancialAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 176 : AddHandler txtAssetsNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAssetsNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAssetsNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 177 : AddHandler cmdBalansNaarGrondslagenVoorraden.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 178 : AddHandler cmdBalansNaarToelichtingVoorraden.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 179 : AddHandler txtWorkInProgress.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtWorkInProgress.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtWorkInProgress.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 180 : AddHandler txtInventoryRawMaterialsConsumables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInventoryRawMaterialsConsumables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInventoryRawMaterialsConsumables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 181 : AddHandler txtInventoryFinishedTradeGoods.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInventoryFinishedTradeGoods.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInventoryFinishedTradeGoods.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 182 : AddHandler txtPrepaymentsInventories.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPrepaymentsInventories.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPrepaymentsInventories.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 183 : AddHandler txtInventories.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtInventories.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInventories.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 184 : AddHandler cmdBalansNaarGrondslagenOnderhandenProjecten.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 185 : AddHandler cmdBalansNaarToelichtingOnderhandenProjecten.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 186 : AddHandler txtConstructionContractsAssets.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtConstructionContractsAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtConstructionContractsAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 187 : AddHandler cmdBalansNaarGrondslagenVorderingen.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 188 : AddHandler cmdBalansNaarToelichtingVorderingen.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 189 : AddHandler cmdBalansSpecificatieHandelsvorderingen.Click, AddressOf cmdToelichtingBalansHandelsvorderingen_Click
            Case 190 : AddHandler txtTradeReceivables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTradeReceivables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTradeReceivables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 191 : AddHandler cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 192 : AddHandler txtReceivablesShareholdersParticipatingInterestsCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesShareholdersParticipatingInterestsCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesShareholdersParticipatingInterestsCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 193 : AddHandler cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 194 : AddHandler txtReceivablesGroupCompaniesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesGroupCompaniesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesGroupCompaniesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 195 : AddHandler cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 196 : AddHandler txtReceivablesOtherRelatedPartiesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesOtherRelatedPartiesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesOtherRelatedPartiesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 197 : AddHandler cmdBalansSpecificatieKortlopendeVorderingenOverige.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 198 : AddHandler txtReceivablesOtherCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivablesOtherCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivablesOtherCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 199 : AddHandler txtDeferredTaxAssetsCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtDeferredTaxAssetsCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtDeferredTaxAssetsCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 200 : AddHandler txtCalledUpShareCapital.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCalledUpShareCapital.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCalledUpShareCapital.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 201 : AddHandler txtPensionReceivables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPensionReceivables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPensionReceivables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 202 : AddHandler txtTaxReceivables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTaxReceivables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTaxReceivables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 203 : AddHandler txtCurrentAccountManagingSupervisoryDirectors.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCurrentAccountManagingSupervisoryDirectors.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCurrentAccountManagingSupervisoryDirectors.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 204 : AddHandler cmdBalansNaarGrondslagenOverlopendeTallano.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 205 : AddHandler cmdBalansNaarToelichtingOverlopendeTallano.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 206 : AddHandler txtAccruedIncome.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAccruedIncome.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAccruedIncome.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 207 : AddHandler txtReceivables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 208 : AddHandler cmdBalansNaarGrondslagenEffecten.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 209 : AddHandler cmdBalansNaarToelichtingEffecten.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 210 : AddHandler txtSecurities.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtSecurities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtSecurities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 211 : AddHandler cmdBalansNaarGrondslagenLiquideMiddelen.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 212 : AddHandler cmdBalansNaarToelichtingLiquideMiddelen.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 213 : AddHandler txtCashInHand.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCashInHand.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCashInHand.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 214 : AddHandler txtCreditBalancesOnBankAccounts.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCreditBalancesOnBankAccounts.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCreditBalancesOnBankAccounts.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 215 : AddHandler txtBillsExchangeCheques.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtBillsExchangeCheques.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtBillsExchangeCheques.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 216 : AddHandler txtCashAndCashEquivalents.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtCashAndCashEquivalents.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCashAndCashEquivalents.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 217 : AddHandler txtAssetsCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAssetsCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAssetsCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 218 : AddHandler cmdBalansNaarGrondslagenTallano.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 219 : AddHandler txtAssets.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 220 : AddHandler cmdBalansPassivaTerugNaarTallano.Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 221 : AddHandler cmdBalansNaarGrondslagenEigenVermogen.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 222 : AddHandler cmdBalansNaarToelichtingEigenVermogen.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 224 : AddHandler cmdBalansSpecificatieAandelenkapitaal.Click, AddressOf cmdToelichtingBalansAandelenkapitaal_Click
            Case 225 : AddHandler txtShareCapital.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtShareCapital.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtShareCapital.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 227 : AddHandler cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 228 : AddHandler txtEquityBusinessNaturalPersons.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtEquityBusinessNaturalPersons.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtEquityBusinessNaturalPersons.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 229 : AddHandler txtSharePremium.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtSharePremium.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtSharePremium.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 230 : AddHandler txtRevaluationReserve.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtRevaluationReserve.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtRevaluationReserve.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 231 : AddHandler txtStatutoryReserves.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtStatutoryReserves.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtStatutoryReserves.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 232 : AddHandler txtLegalReserves.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLegalReserves.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLegalReserves.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 233 : AddHandler txtReinvestmentReserve.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReinvestmentReserve.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReinvestmentReserve.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 234 : AddHandler txtReservesOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReservesOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReservesOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 235 : AddHandler txtRetainedEarnings.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtRetainedEarnings.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtRetainedEarnings.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 236 : AddHandler cmdBalansVerwerkenResultaat.Click, AddressOf cmdBalansVerwerkenResultaat_Click
            Case 237 : AddHandler txtResultForTheYear.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtResultForTheYear.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtResultForTheYear.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 238 : AddHandler txtEquity.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtEquity.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtEquity.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 240 : AddHandler cmdBalansNaarToelichtingAandeelDerden.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 241 : AddHandler txtNoncontrollingInterest.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtNoncontrollingInterest.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtNoncontrollingInterest.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 243 : AddHandler cmdBalansNaarToelichtingGroepsvermogen.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 244 : AddHandler txtEquityGroup.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtEquityGroup.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtEquityGroup.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 245 : AddHandler cmdBalansNaarGrondslagenVoorzieningen.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 246 : AddHandler cmdBalansNaarToelichtingVoorzieningen.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 247 : AddHandler txtProvisionPensionObligations.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtProvisionPensionObligations.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtProvisionPensionObligations.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 248 : AddHandler txtProvisionTaxLiabilities.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtProvisionTaxLiabilities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtProvisionTaxLiabilities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 249 : AddHandler cmdBalansSpecificatieOverigeVoorzieningen.Click, AddressOf cmdToelichtingBalansOverigeVoorzieningen_Click
            Case 250 : AddHandler txtProvisionsOther.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtProvisionsOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtProvisionsOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 251 : AddHandler txtProvisions.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtProvisions.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtProvisions.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 252 : AddHandler cmdBalansNaarGrondslagenLanglopendeSchulden.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 253 : AddHandler cmdBalansNaarToelichtingLanglopendeSchulden.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 254 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 255 : AddHandler txtSubordinatedLoansNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtSubordinatedLoansNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtSubordinatedLoansNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 256 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 257 : AddHandler txtPayablesShareholdersParticipatingInterestsNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesShareholdersParticipatingInterestsNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesShareholdersParticipatingInterestsNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 258 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 259 : AddHandler txtPayablesGroupCompaniesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesGroupCompaniesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesGroupCompaniesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 260 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 261 : AddHandler txtPayablesOtherRelatedPartiesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesOtherRelatedPartiesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesOtherRelatedPartiesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 262 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 263 : AddHandler txtPayablesCreditInstitutionsNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesCreditInstitutionsNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesCreditInstitutionsNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 264 : AddHandler txtPensionPayablesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPensionPayablesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPensionPayablesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 265 : AddHandler txtTaxesSocialSecurityContributionsPayableNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTaxesSocialSecurityContributionsPayableNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTaxesSocialSecurityContributionsPayableNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 266 : AddHandler cmdBalansSpecificatieLanglopendeSchuldenOverige.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 267 : AddHandler txtPayablesOtherNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesOtherNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesOtherNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 268 : AddHandler txtLiabilitiesNoncurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLiabilitiesNoncurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLiabilitiesNoncurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 269 : AddHandler cmdBalansNaarGrondslagenKortlopendeSchulden.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 270 : AddHandler cmdBalansNaarToelichtingKortlopendeSchulden.Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 271 : AddHandler cmdBalansSpecificatieHandelscrediteuren.Click, AddressOf cmdToelichtingBalansHandelscrediteuren_Click
            Case 272 : AddHandler txtTradePayablesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTradePayablesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTradePayablesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 273 : AddHandler txtConstructionContractsLiabilities.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtConstructionContractsLiabilities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtConstructionContractsLiabilities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 274 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 275 : AddHandler txtSubordinatedLoansCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtSubordinatedLoansCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtSubordinatedLoansCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 276 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 277 : AddHandler txtPayablesShareholdersParticipatingInterestsCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesShareholdersParticipatingInterestsCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesShareholdersParticipatingInterestsCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 278 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 279 : AddHandler txtPayablesGroupCompaniesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesGroupCompaniesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesGroupCompaniesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 280 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 281 : AddHandler txtPayablesOtherRelatedPartiesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesOtherRelatedPartiesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesOtherRelatedPartiesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 282 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 283 : AddHandler txtPayablesCreditInstitutionsCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesCreditInstitutionsCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesCreditInstitutionsCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 284 : AddHandler cmdBalansSpecificatieKortlopendeSchulden.Click, AddressOf cmdToelichtingBalansKortlopendeSchulden_Click
            Case 285 : AddHandler txtReceivedAdvancePaymentsWorkInProgress.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtReceivedAdvancePaymentsWorkInProgress.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtReceivedAdvancePaymentsWorkInProgress.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 286 : AddHandler txtPensionPayablesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPensionPayablesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPensionPayablesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 287 : AddHandler txtTaxesSocialSecurityContributionsPayableCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtTaxesSocialSecurityContributionsPayableCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTaxesSocialSecurityContributionsPayableCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 288 : AddHandler txtDividendsPayables.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtDividendsPayables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtDividendsPayables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 289 : AddHandler txtAccrualsAndDeferredIncomeCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtAccrualsAndDeferredIncomeCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtAccrualsAndDeferredIncomeCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 290 : AddHandler cmdBalansSpecificatieKortlopendeSchuldenOverige.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 291 : AddHandler txtPayablesOtherCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtPayablesOtherCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPayablesOtherCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 292 : AddHandler txtLiabilitiesCurrent.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtLiabilitiesCurrent.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtLiabilitiesCurrent.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 293 : AddHandler cmdBalansNaarGrondslagenPassiva.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 294 : AddHandler txtEquityAndLiabilities.LostFocus, AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus : AddHandler txtEquityAndLiabilities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtEquityAndLiabilities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 295 : AddHandler cmdBalansTerugNaarTallano.Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 296 : AddHandler cmdBalansTerugNaarPassiva.Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 297 : AddHandler tabWenv.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabWenv.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabWenv.LostFocus, AddressOf tabBalans_LostFocus
            Case 298 : AddHandler chkWenvHuidige.Click, AddressOf chkBalansHuidige_Click
            Case 299 : AddHandler chkWenvVorige.Click, AddressOf chkBalansHuidige_Click
            Case 303 : AddHandler cmdWenvNaarGrondslagenBedrijfsopbrengsten.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 304 : AddHandler cmdWenvNaarToelichtingBedrijfsopbrengsten.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 305 : AddHandler txtNetRevenue.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtNetRevenue.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtNetRevenue.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 306 : AddHandler txtChangesConstructionContracts.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtChangesConstructionContracts.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtChangesConstructionContracts.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 307 : AddHandler txtChangesInventoriesWorkInProgress.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtChangesInventoriesWorkInProgress.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtChangesInventoriesWorkInProgress.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 308 : AddHandler txtCapitalisedProductionCosts.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtCapitalisedProductionCosts.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCapitalisedProductionCosts.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 309 : AddHandler cmdWenvSpecificatieOverigeBedrijfsopbrengsten.Click, AddressOf cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click
            Case 310 : AddHandler txtOperatingIncomeOther.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtOperatingIncomeOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtOperatingIncomeOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 311 : AddHandler cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 312 : AddHandler txtPrivateUseOwnBusiness.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtPrivateUseOwnBusiness.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtPrivateUseOwnBusiness.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 313 : AddHandler txtOperatingIncome.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtOperatingIncome.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtOperatingIncome.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 314 : AddHandler cmdWenvNaarGrondslagenBedrijfskosten.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 315 : AddHandler cmdWenvNaarToelichtingBedrijfskosten.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 316 : AddHandler txtCostsRawMaterialsConsumables.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtCostsRawMaterialsConsumables.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCostsRawMaterialsConsumables.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 317 : AddHandler cmdWenvSpecificatieLonenEnSalarissen.Click, AddressOf cmdToelichtingWenvLonenEnSalarissen_Click
            Case 318 : AddHandler txtWagesSalariesSocialSecurityCharges.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtWagesSalariesSocialSecurityCharges.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtWagesSalariesSocialSecurityCharges.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 319 : AddHandler cmdWenvSpecificatieKostenUitbesteedWerk.Click, AddressOf cmdToelichtingWenvKostenUitbesteedWerk_Click
            Case 320 : AddHandler txtCostsOutsourcedWorkOtherExternalExpenses.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtCostsOutsourcedWorkOtherExternalExpenses.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtCostsOutsourcedWorkOtherExternalExpenses.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 321 : AddHandler cmdWenvSpecificatieAfschrijvingenIvaMva.Click, AddressOf cmdToelichtingWenvAfschrijvingenIvaMva_Click
            Case 322 : AddHandler txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 323 : AddHandler cmdWenvSpecificatieOverigeWaardeveranderingIvaMva.Click, AddressOf cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click
            Case 324 : AddHandler txtChangesInValueIntangibleAssetsPropertyPlantEquipment.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtChangesInValueIntangibleAssetsPropertyPlantEquipment.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtChangesInValueIntangibleAssetsPropertyPlantEquipment.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 325 : AddHandler txtImpairmentCurrentAssets.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtImpairmentCurrentAssets.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtImpairmentCurrentAssets.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 326 : AddHandler cmdWenvSpecificatieOverigeBedrijfskosten.Click, AddressOf cmdToelichtingWenvOverigeBedrijfskosten_Click
            Case 327 : AddHandler txtOperatingExpensesOther.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtOperatingExpensesOther.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtOperatingExpensesOther.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 328 : AddHandler txtOperatingExpenses.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtOperatingExpenses.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtOperatingExpenses.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 329 : AddHandler txtOperatingResult.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtOperatingResult.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtOperatingResult.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 330 : AddHandler cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 331 : AddHandler txtIncomeReceivablesNoncurrentSecurities.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtIncomeReceivablesNoncurrentSecurities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtIncomeReceivablesNoncurrentSecurities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 332 : AddHandler txtInvestmentPropertiesRevaluations.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtInvestmentPropertiesRevaluations.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInvestmentPropertiesRevaluations.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 333 : AddHandler txtRevaluationReserveRelease.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtRevaluationReserveRelease.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtRevaluationReserveRelease.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 334 : AddHandler txtGovernmentGrants.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtGovernmentGrants.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtGovernmentGrants.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 335 : AddHandler cmdWenvNaarToelichtingRentebaten.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 336 : AddHandler txtInterestIncomeRelatedIncome.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtInterestIncomeRelatedIncome.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInterestIncomeRelatedIncome.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 337 : AddHandler cmdWenvNaarToelichtingRentelasten.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 338 : AddHandler txtInterestExpensesRelatedExpenses.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtInterestExpensesRelatedExpenses.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtInterestExpensesRelatedExpenses.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 339 : AddHandler txtChangesValueFinancialAssetsSecurities.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtChangesValueFinancialAssetsSecurities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtChangesValueFinancialAssetsSecurities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 340 : AddHandler txtForeignCurrencyExchangeDifferences.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtForeignCurrencyExchangeDifferences.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtForeignCurrencyExchangeDifferences.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 342 : AddHandler txtResultBeforeTaxOrdinaryActivities.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtResultBeforeTaxOrdinaryActivities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtResultBeforeTaxOrdinaryActivities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 344 : AddHandler cmdWenvNaarGrondslagenResultaat.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 345 : AddHandler cmdWenvNaarToelichtingResultaat.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 347 : AddHandler txtIncomeTaxExpenseOrdinaryActivities.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtIncomeTaxExpenseOrdinaryActivities.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtIncomeTaxExpenseOrdinaryActivities.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 348 : AddHandler txtShareInResultsPartners.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtShareInResultsPartners.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtShareInResultsPartners.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 349 : AddHandler cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 350 : AddHandler txtShareInResultsParticipatingInterests.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtShareInResultsParticipatingInterests.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtShareInResultsParticipatingInterests.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 352 : AddHandler cmdWenvNaarToelichtingResultaatNaBelastingen.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 353 : AddHandler txtResultAfterTax.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtResultAfterTax.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtResultAfterTax.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 355 : AddHandler txtTotalResult.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtTotalResult.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtTotalResult.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 357 : AddHandler cmdWenvNaarToelichtingResultaatAandeelDerden.Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 358 : AddHandler txtResultAttributableNoncontrollingInterest.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtResultAttributableNoncontrollingInterest.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtResultAttributableNoncontrollingInterest.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 360 : AddHandler txtNetResultAfterTax.LostFocus, AddressOf txtNetRevenue_LostFocus : AddHandler txtNetResultAfterTax.MouseEnter, AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter : AddHandler txtNetResultAfterTax.MouseDoubleClick, AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick
            Case 361 : AddHandler tabGrondslagen.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabGrondslagen.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabGrondslagen.LostFocus, AddressOf tabBalans_LostFocus
            Case 364 : AddHandler cmdGrondslagenVervers.Click, AddressOf cmdGrondslagenVervers_Click
            Case 368 : AddHandler txtGeneralPolicies.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 370 : AddHandler txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 372 : AddHandler txtGeneralPoliciesLayoutOtherPresentationAspects.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 374 : AddHandler txtChangeAccountingEstimates.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 376 : AddHandler txtForeignCurrencyTranslationPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 379 : AddHandler txtChangeAccountingPolicies.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 381 : AddHandler txtChangeAccountingPoliciesDescription.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 384 : AddHandler txtAssetsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 386 : AddHandler txtAssetsNoncurrentPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 388 : AddHandler txtIntangibleAssetsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 390 : AddHandler txtPropertyPlantEquipmentPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 392 : AddHandler txtFinancialAssetsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 394 : AddHandler txtAssetsCurrentPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 396 : AddHandler txtInventoriesPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 398 : AddHandler txtConstructionContractsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 400 : AddHandler txtReceivablesPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 402 : AddHandler txtAccruedIncomePolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 404 : AddHandler txtSecuritiesPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 406 : AddHandler txtCashAndCashEquivalentsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 409 : AddHandler txtEquityAndLiabilitiesPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 411 : AddHandler txtEquityPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 413 : AddHandler txtProvisionsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 415 : AddHandler txtProvisionPensionObligationsDescription.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 417 : AddHandler txtProvisionPensionObligationsValuationMethods.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 419 : AddHandler txtProvisionPensionObligationsActuarialAssumptions.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 421 : AddHandler txtLiabilitiesNoncurrentPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 423 : AddHandler txtLiabilitiesCurrentPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 426 : AddHandler txtAccountingPrinciplesForDeterminingTheResult.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 428 : AddHandler txtOperatingIncomePolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 430 : AddHandler txtOperatingExpensesPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 432 : AddHandler txtShareInResultsParticipatingInterestsPolicy.LostFocus, AddressOf txtGeneralPolicies_LostFocus
            Case 433 : AddHandler tabToelichtingBalans.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabToelichtingBalans.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabToelichtingBalans.LostFocus, AddressOf tabBalans_LostFocus
            Case 436 : AddHandler cmdToelichtingBalansVervers.Click, AddressOf cmdToelichtingBalansVervers_Click
            Case 441 : AddHandler txtIntangibleAssetsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 443 : AddHandler txtIntangibleAssetsLimitedOwnership.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 446 : AddHandler txtPropertyPlantEquipmentDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 448 : AddHandler txtPropertyPlantEquipmentLimitedOwnership.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 449 : AddHandler cmdToelichtingBalansVasteBedrijfsmiddelen.Click, AddressOf cmdToelichtingBalansVasteBedrijfsmiddelen_Click
            Case 450 : AddHandler cmdToelichtingBalansInvesteringenMva.Click, AddressOf cmdToelichtingBalansInvesteringenMva_Click
            Case 451 : AddHandler cmdLandAndBuildingsSpecification.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 452 : AddHandler cmdAircraftsSpecification.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 453 : AddHandler cmdShipsSpecification.Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 456 : AddHandler txtFinancialAssetsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 457 : AddHandler cmdParticipatingInterestsSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 458 : AddHandler cmdToelichtingBalansOverigeEffecten.Click, AddressOf cmdToelichtingBalansOverigeEffecten_Click
            Case 459 : AddHandler cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 460 : AddHandler cmdReceivablesGroupCompaniesNoncurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 461 : AddHandler cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 462 : AddHandler cmdFinancialFixedAssetsOtherNoncurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 465 : AddHandler txtInventoriesDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 466 : AddHandler txtProvisionUnmarketableInventories.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 468 : AddHandler txtInventoriesInterestCapitalisedDuringPeriod.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 471 : AddHandler txtConstructionContractsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 474 : AddHandler txtReceivablesDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 475 : AddHandler txtReceivablesMaturityExceedingOneYearDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 477 : AddHandler txtAccruedIncomeDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 478 : AddHandler cmdToelichtingBalansHandelsvorderingen.Click, AddressOf cmdToelichtingBalansHandelsvorderingen_Click
            Case 479 : AddHandler cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 480 : AddHandler cmdReceivablesGroupCompaniesCurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 481 : AddHandler cmdReceivablesOtherRelatedPartiesCurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 482 : AddHandler cmdReceivablesOtherCurrentSpecification.Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 485 : AddHandler txtSecuritiesDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 488 : AddHandler txtCashAndCashEquivalentsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 492 : AddHandler txtEquityDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 494 : AddHandler cmdToelichtingBalansAandelenkapitaal.Click, AddressOf cmdToelichtingBalansAandelenkapitaal_Click
            Case 495 : AddHandler cmdEquityBusinessNaturalPersonSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 497 : AddHandler txtEquityWithheldPartResult.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 498 : AddHandler txtDividendExceptParticipatingInterestDividend.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 499 : AddHandler txtPrivateIntakesNaturalPersons.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 500 : AddHandler txtPrivateDepositesNaturalPersons.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 502 : AddHandler txtNoncontrollingInterestDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 504 : AddHandler txtEquityGroupDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 507 : AddHandler txtProvisionsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 508 : AddHandler cmdToelichtingBalansOverigeVoorzieningen.Click, AddressOf cmdToelichtingBalansOverigeVoorzieningen_Click
            Case 511 : AddHandler txtLiabilitiesNoncurrentDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 512 : AddHandler cmdSubordinatedLoansNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 513 : AddHandler cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 514 : AddHandler cmdPayablesGroupCompaniesNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 515 : AddHandler cmdPayablesOtherPartiesNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 516 : AddHandler cmdBankOverdraftsNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 517 : AddHandler cmdPayablesOtherNoncurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 520 : AddHandler txtLiabilitiesCurrentDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 521 : AddHandler cmdToelichtingBalansKortlopendeSchulden.Click, AddressOf cmdToelichtingBalansKortlopendeSchulden_Click
            Case 522 : AddHandler cmdToelichtingBalansHandelscrediteuren.Click, AddressOf cmdToelichtingBalansHandelscrediteuren_Click
            Case 523 : AddHandler cmdSubordinatedLoansCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 524 : AddHandler cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 525 : AddHandler cmdPayablesGroupCompaniesCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 526 : AddHandler cmdPayablesOtherRelatedPartiesCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 527 : AddHandler cmdBankOverdraftsCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 528 : AddHandler cmdPayablesOtherCurrentSpecification.Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 531 : AddHandler txtFinancialInstrumentsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 533 : AddHandler cmdSecuritiesRegisterBoundGoodsSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 534 : AddHandler cmdSecuritiesNotRegisterBoundGoodsSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 537 : AddHandler txtContingentLiabilitiesDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 538 : AddHandler txtContingentLiabilitiesOther.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 541 : AddHandler txtContingentLiabilitiesLiabilityClaim.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 543 : AddHandler txtContingentLiabilitiesPurchaseCommitments.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 545 : AddHandler txtContingentLiabilitiesGuarantees.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 548 : AddHandler txtInventoriesPurchaseCommitments.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 550 : AddHandler txtArrangementsNotCompletedDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 552 : AddHandler txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 555 : AddHandler txtRentalObligationDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 556 : AddHandler cmdRentContractsSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 557 : AddHandler txtRentContracts.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 559 : AddHandler txtOperatingLeasesCommitmentsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 560 : AddHandler cmdContractsOperatingLeaseSpecification.Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 561 : AddHandler txtContractsOperatingLease.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 562 : AddHandler txtNumberOperatingLeaseContracts.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 564 : AddHandler txtMultiannualFinancialLiabilitiesOtherDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 567 : AddHandler txtContingentAssetsDisclosure.LostFocus, AddressOf txtIntangibleAssetsDisclosures_LostFocus
            Case 568 : AddHandler tabToelichtingWenv.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabToelichtingWenv.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabToelichtingWenv.LostFocus, AddressOf tabBalans_LostFocus
            Case 571 : AddHandler cmdToelichtingWenvVervers.Click, AddressOf cmdToelichtingWenvVervers_Click
            Case 575 : AddHandler txtOperatingIncomeDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 576 : AddHandler cmdToelichtingWenvOverigeBedrijfsopbrengsten.Click, AddressOf cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click
            Case 577 : AddHandler lvwToelichtingWenvActiviteiten.ContextMenuOpening, AddressOf lvwToelichtingWenvActiviteiten_ContextMenuOpening
            Case 590 : AddHandler txtPrivateUseOwnBusinessDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 593 : AddHandler txtOperatingExpensesDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 594 : AddHandler cmdToelichtingWenvKostenUitbesteedWerk.Click, AddressOf cmdToelichtingWenvKostenUitbesteedWerk_Click
            Case 595 : AddHandler cmdToelichtingWenvLonenEnSalarissen.Click, AddressOf cmdToelichtingWenvLonenEnSalarissen_Click
            Case 596 : AddHandler cmdToelichtingWenvAfschrijvingenIvaMva.Click, AddressOf cmdToelichtingWenvAfschrijvingenIvaMva_Click
            Case 597 : AddHandler cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva.Click, AddressOf cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click
            Case 598 : AddHandler cmdToelichtingWenvOverigeBedrijfskosten.Click, AddressOf cmdToelichtingWenvOverigeBedrijfskosten_Click
            Case 601 : AddHandler txtInterestIncomeRelatedIncomeDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 603 : AddHandler txtInterestExpensesRelatedExpensesDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 605 : AddHandler txtInterestExpensesInterestCapitalisedDuringPeriodDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 607 : AddHandler txtResultBeforeTaxOrdinaryActivitiesDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 609 : AddHandler txtResultOrdinaryActivitiesDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 611 : AddHandler txtResultAfterTaxOrdinaryActivitiesDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 614 : AddHandler txtNetResultAfterTaxDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 616 : AddHandler txtTotalResultDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 618 : AddHandler txtResultAttributableNoncontrollingInterestDisclosure.LostFocus, AddressOf txtGrossMarginDisclosures_LostFocus
            Case 620 : AddHandler tabOverigeToelichtingen.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabOverigeToelichtingen.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabOverigeToelichtingen.LostFocus, AddressOf tabBalans_LostFocus
            Case 623 : AddHandler txtAverageNumberEmployeesDisclosure.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 624 : AddHandler txtAverageNumberEmployees.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 625 : AddHandler txtAverageNumberEmployeesNetherlands.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 626 : AddHandler txtAverageNumberEmployeesAbroad.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 628 : AddHandler txtDeviationsRegulationsBasedTrueAndFairViewDisclosure.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 631 : AddHandler cmdManagingSupervisoryDirectorsSpecification.Click, AddressOf cmdManagingSupervisoryDirectorsSpecification_Click
            Case 632 : AddHandler txtNumberOfManagingDirectorsInFTEs.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 633 : AddHandler txtNumberOfSupervisoryDirectorsInFTEs.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 635 : AddHandler cmdBusinessPartnersSpecification.Click, AddressOf cmdManagingSupervisoryDirectorsSpecification_Click
            Case 636 : AddHandler txtNumberOfBusinessPartnersInFTEs.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 638 : AddHandler txtRemunerationManagingDirectorsFormerManagingDirectors.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 640 : AddHandler txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 642 : AddHandler txtRemunerationManagingSupervisoryDirectorsExemptionDescription.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 644 : AddHandler txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 646 : AddHandler txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 648 : AddHandler txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 650 : AddHandler txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate.LostFocus, AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus
            Case 651 : AddHandler tabOverigeGegevens.ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler tabOverigeGegevens.GotFocus, AddressOf tabBalans_GotFocus : AddHandler tabOverigeGegevens.LostFocus, AddressOf tabBalans_LostFocus
            Case 675 : AddHandler PopupNieuw.GotFocus, AddressOf PopupNieuw_GotFocus
            Case 678 : AddHandler cmbPopupNieuwKlantGrondslagType.SelectionChanged, AddressOf cmbPopupNieuwKlantGrondslagType_SelectionChanged
            Case 679 : AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
            Case 684 : AddHandler cmdPopupNieuwBevestigen.Click, AddressOf cmdPopupNieuwBevestigen_Click
            Case 688 : AddHandler txtFinancialReportingPeriodDifferentThanAnnualReason.LostFocus, AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_LostFocus : AddHandler txtFinancialReportingPeriodDifferentThanAnnualReason.MouseDoubleClick, AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick
            Case 690 : AddHandler txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives.LostFocus, AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_LostFocus : AddHandler txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives.MouseDoubleClick, AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick
            Case 691 : AddHandler PopupToelichtingBalans.Closed, AddressOf PopupToelichtingBalans_Closed
            Case 692 : AddHandler lvwToelichtingBalans.MouseEnter, AddressOf lvwToelichtingBalans_MouseEnter : AddHandler lvwToelichtingBalans.ContextMenuOpening, AddressOf lvwToelichtingBalans_ContextMenuOpening
            Case 728 : AddHandler lvwToelichtingBalansBancairRegistergoederen.ContextMenuOpening, AddressOf lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening
            Case 740 : AddHandler lvwToelichtingBalansBancairVorderingen.ContextMenuOpening, AddressOf lvwToelichtingBalansBancairVorderingen_ContextMenuOpening
            Case 752 : AddHandler lvwToelichtingBalansBancairVerplichtingen.ContextMenuOpening, AddressOf lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening
            Case 770 : AddHandler txtConstructionInProgress.LostFocus, AddressOf txtConstructionInProgress_LostFocus
            Case 771 : AddHandler txtPrepaymentsOfPropertyPlantAndEquipment.LostFocus, AddressOf txtConstructionInProgress_LostFocus
            Case 775 : AddHandler txtReplacementPurchasePropertyPlantAndEquipment.LostFocus, AddressOf txtReplacementPurchasePropertyPlantAndEquipment_LostFocus
            Case 776 : AddHandler txtExpansionPurchasePropertyPlantAndEquipment.LostFocus, AddressOf txtReplacementPurchasePropertyPlantAndEquipment_LostFocus
            Case 777 : AddHandler txtPurchasePropertyPlantAndEquipment.LostFocus, AddressOf txtReplacementPurchasePropertyPlantAndEquipment_LostFocus
            Case 780 : AddHandler txtSecuritiesListed.LostFocus, AddressOf txtOtherSecuritiesDisclosure_LostFocus
            Case 781 : AddHandler txtSecuritiesNonListed.LostFocus, AddressOf txtOtherSecuritiesDisclosure_LostFocus
            Case 785 : AddHandler txtTradeReceivablesNominal.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 786 : AddHandler txtTradeReceivablesIntercompany.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 787 : AddHandler txtTradeReceivablesProvisionBadDebts.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 790 : AddHandler txtTradeReceivablesThirtyDays.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 791 : AddHandler txtTradeReceivablesSixtyDays.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 792 : AddHandler txtTradeReceivablesNinetyDays.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 793 : AddHandler txtTradeReceivablesAboveNinetyDays.LostFocus, AddressOf txtTradeReceivablesNominal_LostFocus
            Case 797 : AddHandler txtOrdinaryShares.LostFocus, AddressOf txtShareCapitalDisclosure_LostFocus
            Case 798 : AddHandler txtPriorityShares.LostFocus, AddressOf txtShareCapitalDisclosure_LostFocus
            Case 799 : AddHandler txtPreferentShares.LostFocus, AddressOf txtShareCapitalDisclosure_LostFocus
            Case 803 : AddHandler txtOperationalProvisionsOther.LostFocus, AddressOf txtOtherOperationalProvisions_LostFocus
            Case 804 : AddHandler txtNotOperationalProvisionsOther.LostFocus, AddressOf txtOtherOperationalProvisions_LostFocus
            Case 808 : AddHandler txtTradePayablesThirtyDays.LostFocus, AddressOf txtTradePayablesThirtyDays_LostFocus
            Case 809 : AddHandler txtTradePayablesSixtyDays.LostFocus, AddressOf txtTradePayablesThirtyDays_LostFocus
            Case 810 : AddHandler txtTradePayablesNinetyDays.LostFocus, AddressOf txtTradePayablesThirtyDays_LostFocus
            Case 811 : AddHandler txtTradePayablesAboveNinetyDays.LostFocus, AddressOf txtTradePayablesThirtyDays_LostFocus
            Case 815 : AddHandler txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 816 : AddHandler txtCurrentAccountShareholdersParticipatingInterests.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 818 : AddHandler txtShortTermPartLongTermPayablesGroupCompanies.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 819 : AddHandler txtCurrentAccountGroupCompanies.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 821 : AddHandler txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 822 : AddHandler txtCurrentAccountOtherRelatedParties.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 824 : AddHandler txtShortTermPartLongTermPayablesCreditInstitutions.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 825 : AddHandler txtCurrentAccountCreditInstitutions.LostFocus, AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus
            Case 829 : AddHandler txtRevenuesConstructionContracts.LostFocus, AddressOf txtOtherOperatingIncomeDisclosure_LostFocus
            Case 830 : AddHandler txtRentalRevenues.LostFocus, AddressOf txtOtherOperatingIncomeDisclosure_LostFocus
            Case 831 : AddHandler txtRemainingOperatingIncome.LostFocus, AddressOf txtOtherOperatingIncomeDisclosure_LostFocus
            Case 835 : AddHandler txtOutsourcedWork.LostFocus, AddressOf txtOutsourcedWork_LostFocus
            Case 836 : AddHandler txtExternalCostOther.LostFocus, AddressOf txtOutsourcedWork_LostFocus
            Case 840 : AddHandler txtWagesSalaries.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 841 : AddHandler txtSocialSecurityContributions.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 842 : AddHandler txtPensionCosts.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 843 : AddHandler txtWagesSalariesSocialSecurityChargesOther.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 845 : AddHandler txtSalariesAndBenefitsManagingSupervisoryDirectors.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 846 : AddHandler txtWagesAndSalariesEmployees.LostFocus, AddressOf txtWagesSalariesDisclosure_LostFocus
            Case 850 : AddHandler txtAmortisationIntangibleAssets.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 851 : AddHandler txtDepreciationsExpensesImmovableProperty.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 852 : AddHandler txtDepreciationsExpensesMachineriesAndFixturesAndFittings.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 853 : AddHandler txtDepreciationsExpensesTransportation.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 854 : AddHandler txtTangibleAssetsOtherDepreciation.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 855 : AddHandler txtDepreciationPropertyPlantEquipment.LostFocus, AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus
            Case 859 : AddHandler txtImpairmentIntangibleAssets.LostFocus, AddressOf txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus
            Case 860 : AddHandler txtImpairmentPropertyPlantEquipment.LostFocus, AddressOf txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus
            Case 861 : AddHandler txtImpairmentIntangibleAssetsReversal.LostFocus, AddressOf txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus
            Case 862 : AddHandler txtImpairmentPropertyPlantEquipmentReversal.LostFocus, AddressOf txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus
            Case 866 : AddHandler txtPersonnelRelatedOtherExpenses.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 867 : AddHandler txtAccommodationCosts.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 868 : AddHandler txtSalesRelatedExpenses.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 869 : AddHandler txtCarAndTransportCosts.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 870 : AddHandler txtOperationalLeaseCosts.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 871 : AddHandler txtOfficeRelatedExpenses.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 872 : AddHandler txtGeneralExpenses.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 873 : AddHandler txtOperationalExpenses.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 874 : AddHandler txtForeignCurrencyExchangeRateResults.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 875 : AddHandler txtExpensesResearchAndDevelopment.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 876 : AddHandler txtFranchiseFee.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 877 : AddHandler txtManagementFee.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 878 : AddHandler txtCostOther.LostFocus, AddressOf txtOtherOperatingExpensesDisclosure_LostFocus
            Case 880 : AddHandler PopupOverigeToelichtingen.Closed, AddressOf PopupOverigeToelichtingen_Closed
            Case 881 : AddHandler lvwOverigeToelichtingen.ContextMenuOpening, AddressOf lvwOverigeToelichtingen_ContextMenuOpening
            Case 895 : AddHandler cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode.Click, AddressOf cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode_Click
            Case 901 : AddHandler txtDividendExceptParticipatingInterestDividendVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
            Case 902 : AddHandler txtPrivateIntakesNaturalPersonsVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
            Case 903 : AddHandler txtPrivateDepositesNaturalPersonsVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
            Case 916 : AddHandler txtAverageNumberEmployeesVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
            Case 917 : AddHandler txtAverageNumberEmployeesNetherlandsVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
            Case 918 : AddHandler txtAverageNumberEmployeesAbroadVorigePeriode.LostFocus, AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus
        End Select
    End Sub

    ''' <summary>
    ''' The cells of the lists (their templates) and the context menus connect their handlers here.
    ''' </summary>
    Public Sub ConnectStijl(connectionId As Integer, target As Object) Implements System.Windows.Markup.IStyleConnector.Connect
        Select Case connectionId
            Case 578 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 579 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 580 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 581 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 582 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 583 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 584 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 585 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 586 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 587 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 588 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingWenvWaarde_LostFocus
            Case 693 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 694 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 695 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 696 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 697 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 698 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 699 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 700 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 701 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 702 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 703 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 704 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 705 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 706 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 707 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 708 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 709 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 710 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 711 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 712 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 713 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 714 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 715 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 716 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 717 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 718 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 719 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 720 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 721 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 722 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 723 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 724 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtToelichtingBalansWaarde_LostFocus
            Case 729 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 730 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 731 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 732 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 733 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 734 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 735 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 736 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtRegistryNumberRegisterBoundGood_LostFocus
            Case 741 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 742 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 743 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 744 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 745 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 746 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 747 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 748 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberReceivables_LostFocus
            Case 753 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 754 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 755 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 756 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 757 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 758 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 759 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 760 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 761 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 762 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 763 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 764 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 765 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtIdentificationNumberPayables_LostFocus
            Case 882 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 883 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 884 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 885 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 886 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 887 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 888 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 889 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtOverigeToelichtingenWaarde_LostFocus
            Case 905 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 906 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 907 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 908 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 909 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 910 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 911 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 912 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 913 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 914 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
            Case 915 : AddHandler CType(target,System.Windows.Controls.TextBox).LostFocus, AddressOf txtTurnoverOperationVorigePeriode_LostFocus
        End Select
    End Sub

    ' From the older copy of this window (PM_CalnoTec/BalanceSheetNotesWindow.Popups.vb).
    ''' <summary>
    ''' Acts only for the two specification IDs below; for any other ID the count boxes are left
    ''' untouched.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()

        Select Case sOverigeToelichtingenMeervoudigID
            Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"

                Dim iAantal As Integer = 0

                Select Case sOverigeToelichtingenMeervoudigID
                    Case "ManagingSupervisoryDirectorsSpecification"
                        'Bestuurders.
                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                        ' The "0" format writes the count as a whole number, e.g. 3 becomes "3".
                        txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantal, "0").ToString

                        'Commissarissen.
                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                        txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantal, "0").ToString
                    Case "BusinessPartnersSpecification"
                        ' Partners are not split by type, so no extra condition is added and every
                        ' row is counted.
                        iAantal = HaalAantalUitDataTable(Nothing, "", "")
                        txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantal, "0").ToString
                    Case Else
                        Exit Sub
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Points the shared current fields at the list, table and ID belonging to pPopup, then filters
    ''' the table and opens the popup at the mouse.
    ''' </summary>
    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Popup)

        'Haal eerst de info op de de normale toelichtingen.
        HaalAlleKnopInfo(sSender)
        ' Popups are matched by Name. If none matches, the current fields keep their values from
        ' the previous call, and the steps after the If use those.
        If pPopup.Name = PopupToelichtingBalans.Name Then

            '*** Toelichtingen op de balans ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then

            '*** Toelichtingen op de balans registergoederen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then

            '*** Toelichtingen op de balans vorderingen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then

            '*** Toelichtingen op de balans verplichtingen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then

            '*** Overige toelichtingen ***

            '[3] De 'current' velden bepalen.

            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2

        End If

        ZetKolommen(currentListView)
        ' Keeps only the rows of this section and period; for example, ID "X" with bVorigePeriode
        ' set gives "ID='X' AND IsVorigePeriode=1". The filter stays on the table's DefaultView
        ' until the next call replaces it.
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND " &
                                                    "IsVorigePeriode=" &
                                                     IIf(bVorigePeriode, "1", "0")

        ' A binding to a DataTable goes through its DefaultView, so the list shows only the
        ' filtered rows.
        currentListView.DataContext = currentDataTable
        pPopup.Placement = PlacementMode.MousePoint

        ' With StaysOpen off, clicking outside the popup closes it.
        pPopup.StaysOpen = False
        pPopup.IsOpen = True

    End Sub

    ' From the older copy of this window (PM_CalnoTec/BalanceSheetNotesWindow.vb).
    ''' <summary>
    ''' For the current relation, walks the stored policy specifications and gathers policy text per
    ''' note group. Text is only taken where the matching amount box is non-empty. The flag is
    ''' passed to every VullenOfLeegmakenToelichtingOfGrondslag call. For construction contracts it
    ''' clears the policy box when neither amount is filled.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)
        If pub_iRelatieID = 0 Then Exit Sub

        Dim lngRelatieID As Integer = CInt(pub_iRelatieID)
        Dim strAlgemeneGrondslagen As String = ""
        Dim strTallano As String = ""
        Dim strImmaterieleVasteTallano As String = ""
        Dim strMateriëleVasteTallano As String = ""
        Dim strFinancieleVasteTallano As String = ""
        Dim strVoorraden As String = ""
        Dim strEigenVermogen As String = ""
        Dim strReserves As String = ""
        Dim strVoorzieningen As String = ""
        Dim strBijzondereResultaatBepalingsposten As String = ""
        Dim strOverigeGrondslagen As String = ""
        Dim strResultaat As String = ""

        Using db As Entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)
            ' Loads this relation's specifications into the context, so the filter and ordering on
            ' the next line run over the Local collection in memory.
            db.PmReportSpecificaties.Where(Function(p) p.RelatieID = lngRelatieID).Load()
            ' Ordering is significant. Group texts are joined in this order, so TenBehoeveVanID 14
            ' comes before 11, 10, 9 and so on, and within one group SubID 1 comes before SubID 2.
            ' Where a box is assigned directly, a later matching spec overwrites an earlier one.
            Dim listSpecificatiesCompleet As List(Of PmReportSpecificatie) = db.PmReportSpecificaties.Local.Where(Function(p) p.HasGrondslag).OrderByDescending(Function(p) p.TenBehoeveVanID).ThenBy(Function(p) p.SubID).ToList

            Dim pmReportService As New PmReportService(db, lngRelatieID, True)
            ' Runs on the same open context and on the filtered list, before the loop reads the
            ' specifications.
            pmReportService.LoadMetadata(listSpecificatiesCompleet)

            Dim strSpecificatieToelichting As String = ""
            Dim txtToelichting As System.Windows.Controls.TextBox = Nothing
            Dim txtToelichting2 As System.Windows.Controls.TextBox = Nothing
            Dim bGrondslag As Boolean = False
            Dim bResultaat As Boolean = False
            ' Any value other than exactly "Fiscaal" selects the commercial texts, and the
            ' comparison is case-sensitive.
            If sActieveGrondslagType = "Fiscaal" Then bResultaat = True

            For Each pmReportSpecificatie In listSpecificatiesCompleet
                ' Optional policies are only used when they are also ticked; non-optional policies
                ' always pass this check.
                If pmReportSpecificatie.IsKeuzeGrondslag And Not pmReportSpecificatie.IsGrondslag Then Continue For

                ' Reset on every pass because txtToelichting2 is only set for a few SubIDs. A
                ' value left from the previous spec would otherwise turn a single-box check into a
                ' two-box check against the wrong field.
                strSpecificatieToelichting = ""
                txtToelichting = Nothing
                txtToelichting2 = Nothing
                ' IsGrondslagAfwijkend means the spec's own text is used instead of the template
                ' text. IIf evaluates both branches, which here are only property reads.
                If pmReportSpecificatie.IsGrondslagAfwijkend Then
                    'Grondslag(en) uit specificatie/vermelding overnemen
                    strSpecificatieToelichting = CStr(IIf(bResultaat, pmReportSpecificatie.GrondslagFiscaal, pmReportSpecificatie.GrondslagCommercieel))
                Else
                    'Grondslag(en) uit sjabloon overnemen
                    strSpecificatieToelichting = CStr(IIf(bResultaat, pmReportSpecificatie.GrondslagFiscaalSjabloon, pmReportSpecificatie.GrondslagCommercieelSjabloon))
                End If

                ' In VB, comparing a string with "" is also true when the string is Nothing, so
                ' specs whose chosen text is absent are skipped as well.
                If strSpecificatieToelichting = "" Then Continue For

                ' Kept for groups 11 and 14, where the tick box decides whether a text is
                ' included.
                bGrondslag = pmReportSpecificatie.IsGrondslag

                Select Case pmReportSpecificatie.TenBehoeveVanID
                    Case 4
                        If pmReportSpecificatie.SubID = 1 Then
                            txtToelichting = txtGoodwill
                        ElseIf pmReportSpecificatie.SubID = 2 Then
                            txtToelichting = txtResearchAndDevelopmentCosts
                        ElseIf pmReportSpecificatie.SubID = 3 Then
                            txtToelichting = txtPatentsTrademarksOtherRights
                        ElseIf pmReportSpecificatie.SubID = 4 Then
                            txtToelichting = txtPrepaymentsIntangibleAssets
                        ElseIf pmReportSpecificatie.SubID = 5 Then
                            txtToelichting = txtCostsIncorporationShareIssue
                        End If
                        ' An unknown SubID leaves txtToelichting as Nothing, and the spec is
                        ' skipped just as when the amount box is empty.
                        If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                            Continue For
                        Else
                            strImmaterieleVasteTallano = strImmaterieleVasteTallano & " " & strSpecificatieToelichting
                        End If
                    Case 5
                        'Dit geldt alleen voor alle balansposten die tot nu toe nog geen specificaties hadden
                        If pmReportSpecificatie.SubID = 1 Then
                            txtToelichting = txtFixturesAndFittings
                        ElseIf pmReportSpecificatie.SubID = 2 Then
                            txtToelichting = txtCarsAndOtherTransportMeans
                        ElseIf pmReportSpecificatie.SubID = 3 Then
                            txtToelichting = txtLandAndBuildings
                        ElseIf pmReportSpecificatie.SubID = 4 Then
                            txtToelichting = txtMachinery
                        ElseIf pmReportSpecificatie.SubID = 5 Then
                            txtToelichting = txtAssetsNotUsedInOperations
                        ElseIf pmReportSpecificatie.SubID = 6 Then
                            txtToelichting = txtInvestmentProperties
                            txtToelichting2 = txtLesseesInvestments
                        End If
                        If txtToelichting Is Nothing Then
                            Continue For
                        ElseIf Not (txtToelichting2 Is Nothing) Then
                            ' For SubID 6 either amount box is enough. With
                            ' txtInvestmentProperties empty and txtLesseesInvestments "1000", the
                            ' text is still added.
                            If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                Continue For
                            Else
                                strMateriëleVasteTallano = strMateriëleVasteTallano & " " & strSpecificatieToelichting
                            End If
                        Else
                            If txtToelichting.Text = "" Then
                                Continue For
                            Else
                                strMateriëleVasteTallano = strMateriëleVasteTallano & " " & strSpecificatieToelichting
                            End If
                        End If
                    Case 8
                        Select Case pmReportSpecificatie.SubID
                            ' Group 8 SubIDs feed different notes: 4 and 11 to 15 go to financial
                            ' fixed assets, 16 to 22 to inventories, and 6, 7, 9 and 10 go to
                            ' their own policy boxes.
                            Case 4, 11, 12, 13, 14, 15
                                If pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtSecuritiesOtherNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 11 Then
                                    txtToelichting = txtInvestmentsInParticipatingInterestsInGroupCompanies
                                    ' The share-in-results policy is handled here whether or not
                                    ' txtInvestmentsInParticipatingInterestsInGroupCompanies has
                                    ' an amount; the check below only governs the financial-assets
                                    ' text.
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtShareInResultsParticipatingInterests, txtShareInResultsParticipatingInterestsPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                                ElseIf pmReportSpecificatie.SubID = 12 Then
                                    txtToelichting = txtReceivablesFromGroupCompaniesNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 13 Then
                                    txtToelichting = txtInvestmentsOther
                                ElseIf pmReportSpecificatie.SubID = 14 Then
                                    txtToelichting = txtReceivablesShareholdersParticipatingInterestsNoncurrent
                                    txtToelichting2 = txtReceivablesOtherRelatedPartiesNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 15 Then
                                    txtToelichting = txtFinancialFixedAssetsOther
                                End If
                                If txtToelichting Is Nothing Then
                                    Continue For
                                ElseIf Not (txtToelichting2 Is Nothing) Then
                                    If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                        Continue For
                                    Else
                                        strFinancieleVasteTallano = strFinancieleVasteTallano & " " & strSpecificatieToelichting
                                    End If
                                Else
                                    If txtToelichting.Text = "" Then
                                        Continue For
                                    Else
                                        strFinancieleVasteTallano = strFinancieleVasteTallano & " " & strSpecificatieToelichting
                                    End If
                                End If
                            Case 16, 17, 18, 19, 20, 21, 22
                                If pmReportSpecificatie.SubID = 16 Then
                                    txtToelichting = txtInventoryRawMaterialsConsumables
                                ElseIf pmReportSpecificatie.SubID = 17 Or pmReportSpecificatie.SubID = 18 Then
                                    txtToelichting = txtWorkInProgress
                                ElseIf pmReportSpecificatie.SubID = 19 Or pmReportSpecificatie.SubID = 20 Or pmReportSpecificatie.SubID = 21 Then
                                    txtToelichting = txtInventoryFinishedTradeGoods
                                ElseIf pmReportSpecificatie.SubID = 22 Then
                                    txtToelichting = txtPrepaymentsInventories
                                End If
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strVoorraden = strVoorraden & " " & strSpecificatieToelichting
                                End If
                            Case 6
                                ' Either amount fills the policy. Without an amount, existing text
                                ' is only cleared when the flag is set, and is kept otherwise.
                                If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                                    txtConstructionContractsPolicy.Text = strSpecificatieToelichting
                                ElseIf bLeegmakenBijGeenBedrag Then
                                    txtConstructionContractsPolicy.Text = ""
                                End If
                            Case 7
                                VullenOfLeegmakenToelichtingOfGrondslag(txtReceivables, txtReceivablesPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 9
                                VullenOfLeegmakenToelichtingOfGrondslag(txtSecurities, txtSecuritiesPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 10
                                VullenOfLeegmakenToelichtingOfGrondslag(txtCashAndCashEquivalents, txtCashAndCashEquivalentsPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                        End Select

                    Case 9
                        Select Case pmReportSpecificatie.SubID
                            Case 4, 5, 6, 7, 8
                                If pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtSharePremium
                                ElseIf pmReportSpecificatie.SubID = 5 Then
                                    txtToelichting = txtRevaluationReserve
                                ElseIf pmReportSpecificatie.SubID = 6 Then
                                    txtToelichting = txtLegalReserves
                                ElseIf pmReportSpecificatie.SubID = 7 Then
                                    txtToelichting = txtStatutoryReserves
                                ElseIf pmReportSpecificatie.SubID = 8 Then
                                    Dim strBedrag As String
                                    strBedrag = txtRetainedEarnings.Text
                                    ' The sign of retained earnings picks the text. This SubID 8
                                    ' text is used when the amount is zero or more, and group 14
                                    ' SubID 18 is used when it is below zero. With "-500" only the
                                    ' group 14 text is added. An empty or non-numeric value adds
                                    ' neither.
                                    If strBedrag <> "" And IsNumeric(strBedrag) Then
                                        If CDbl(strBedrag) >= 0 Then strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                    End If
                                End If
                                ' For SubID 8 txtToelichting stays Nothing, so this check applies
                                ' only to SubIDs 4 to 7.
                                If Not (txtToelichting Is Nothing) Then
                                    If txtToelichting.Text <> "" Then strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                End If
                            Case 12
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesNoncurrent, txtLiabilitiesNoncurrentPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 13
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 32
                                VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionPensionObligations, txtProvisionPensionObligationsValuationMethods, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 33
                                ' The tax-provision text joins the general provisions text instead
                                ' of a box of its own.
                                If txtProvisionTaxLiabilities.Text <> "" Then strVoorzieningen = strVoorzieningen & " " & strSpecificatieToelichting
                        End Select
                        ' This range check runs after the inner Select for every SubID in group 9.
                        ' SubIDs 32 and 33 are excluded here because they are handled above;
                        ' without that, a tax-provision text could be added to strVoorzieningen
                        ' twice.
                        If pmReportSpecificatie.SubID >= 15 And pmReportSpecificatie.SubID <= 29 Then
                            If txtReservesOther.Text <> "" And pmReportSpecificatie.HasGrootboekrekeningen Then strReserves = strReserves & " " & strSpecificatieToelichting
                        ElseIf pmReportSpecificatie.SubID >= 30 And pmReportSpecificatie.SubID <= 54 And pmReportSpecificatie.SubID <> 32 And pmReportSpecificatie.SubID <> 33 Then
                            If txtProvisionsOther.Text <> "" And pmReportSpecificatie.HasGrootboekrekeningen Then strVoorzieningen = strVoorzieningen & " " & strSpecificatieToelichting
                        End If

                    Case 10
                        Select Case pmReportSpecificatie.SubID
                            ' These SubIDs add nothing here.
                            Case 5, 6, 7, 15, 16
                            Case 1, 2, 4
                                If pmReportSpecificatie.SubID = 1 Then
                                    txtToelichting = txtNetRevenue
                                ElseIf pmReportSpecificatie.SubID = 2 Then
                                    txtToelichting = txtChangesInventoriesWorkInProgress
                                ElseIf pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtOperatingIncomeOther
                                End If
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strOverigeGrondslagen = strOverigeGrondslagen & " " & strSpecificatieToelichting
                                End If
                            Case 3, 8, 9, 10, 65
                                If pmReportSpecificatie.SubID = 3 Then
                                    txtToelichting = txtCostsRawMaterialsConsumables
                                ElseIf pmReportSpecificatie.SubID = 8 Then
                                    txtToelichting = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets
                                ElseIf pmReportSpecificatie.SubID = 9 Then
                                    txtToelichting = txtChangesInValueIntangibleAssetsPropertyPlantEquipment
                                    txtToelichting2 = txtImpairmentCurrentAssets
                                ElseIf pmReportSpecificatie.SubID = 10 Then
                                    txtToelichting = txtOperatingExpensesOther
                                ElseIf pmReportSpecificatie.SubID = 65 Then
                                    txtToelichting = txtWagesSalariesSocialSecurityCharges
                                End If
                                If txtToelichting Is Nothing Then
                                    Continue For
                                ElseIf Not (txtToelichting2 Is Nothing) Then
                                    ' Either of the two value-change boxes having an amount is
                                    ' enough.
                                    If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                        Continue For
                                    Else
                                        strResultaat = strResultaat & " " & strSpecificatieToelichting
                                    End If
                                Else
                                    If txtToelichting.Text = "" Then
                                        Continue For
                                    Else
                                        strResultaat = strResultaat & " " & strSpecificatieToelichting
                                    End If
                                End If

                            Case 11, 12, 13, 14, 17
                                If pmReportSpecificatie.SubID = 11 Then
                                    txtToelichting = txtInterestIncomeRelatedIncome
                                ElseIf pmReportSpecificatie.SubID = 12 Then
                                    txtToelichting = txtInterestExpensesRelatedExpenses
                                ElseIf pmReportSpecificatie.SubID = 13 Then
                                    txtToelichting = txtIncomeReceivablesNoncurrentSecurities
                                ElseIf pmReportSpecificatie.SubID = 14 Then
                                    txtToelichting = txtChangesValueFinancialAssetsSecurities
                                ElseIf pmReportSpecificatie.SubID = 17 Then
                                    txtToelichting = txtIncomeTaxExpenseOrdinaryActivities
                                End If
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten & " " & strSpecificatieToelichting
                                End If
                        End Select

                    Case 11
                        Select Case pmReportSpecificatie.SubID
                            Case 1
                                Dim bOnzekerheidContinuiteit As Boolean = False
                                Try
                                    ' Any failure while reading the setting counts as not ticked,
                                    ' and the going-concern text is then left unchanged.
                                    bOnzekerheidContinuiteit = CBool(PMdb.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & lngRelatieID, False))
                                Catch ex As Exception
                                End Try
                                ' This only ever sets the box and never clears it.
                                If bOnzekerheidContinuiteit Then txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = strSpecificatieToelichting
                            Case 8
                                ' Added for every annual-report type except the exact string
                                ' "Enkelvouding".
                                If sActieveJaarrekeningType <> "Enkelvouding" Then strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                            Case 15
                                If bGrondslag Then strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                        End Select

                    Case 14
                        Select Case pmReportSpecificatie.SubID
                            Case 1
                                ' Always added, tick box or not.
                                strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                            Case 2, 7, 9, 10, 11 'Checkboxes Grondslag aangevinkt
                                If bGrondslag Then
                                    strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                                End If
                            Case 5
                                If bGrondslag Then txtChangeAccountingPolicies.Text = strSpecificatieToelichting
                            Case 6
                                If bGrondslag Then txtChangeAccountingEstimates.Text = strSpecificatieToelichting
                            Case 8
                                If bGrondslag Then txtForeignCurrencyTranslationPolicy.Text = strSpecificatieToelichting
                            Case 12
                                ' Unlike its neighbours, this is set without checking bGrondslag.
                                txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities.Text = strSpecificatieToelichting
                            Case 13
                                If bGrondslag Then txtAssetsPolicy.Text = strSpecificatieToelichting
                            Case 14, 15
                                If bGrondslag Then strTallano = strTallano & " " & strSpecificatieToelichting
                            Case 16
                                If bGrondslag Then txtAssetsCurrentPolicy.Text = strSpecificatieToelichting
                            Case 17
                                If bGrondslag Then txtEquityAndLiabilitiesPolicy.Text = strSpecificatieToelichting
                            Case 18
                                Dim strBedrag As String
                                strBedrag = txtRetainedEarnings.Text
                                If strBedrag <> "" And IsNumeric(strBedrag) Then
                                    If CDbl(strBedrag) < 0 Then
                                        strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                    End If
                                End If
                            Case 19, 20 'Resultaat
                                If bGrondslag Then strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten & " " & strSpecificatieToelichting
                            ' Any other SubID in group 14 is ignored.
                            Case Else
                                Continue For
                        End Select
                    Case Else
                        ' Groups not listed here contribute nothing.
                        Continue For
                End Select
            Next
        End Using

        ' Every append starts with a space, so Trim removes the leading one. For example, " A B"
        ' becomes "A B". Replace runs a single pass over pairs of spaces.
        strAlgemeneGrondslagen = strAlgemeneGrondslagen.Replace("  ", " ").Trim
        ' Only written when there is text, so an existing general-policies text is never cleared
        ' here.
        If strAlgemeneGrondslagen <> "" Then txtGeneralPolicies.Text = strAlgemeneGrondslagen

        strTallano = strTallano.Replace("  ", " ").Trim
        If strTallano <> "" Then txtAssetsNoncurrentPolicy.Text = strTallano

        ' The stored string is only trimmed in the call argument below.
        strImmaterieleVasteTallano = strImmaterieleVasteTallano.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtIntangibleAssets, txtIntangibleAssetsPolicy, strImmaterieleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strMateriëleVasteTallano = strMateriëleVasteTallano.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtPropertyPlantEquipment, txtPropertyPlantEquipmentPolicy, strMateriëleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strFinancieleVasteTallano = strFinancieleVasteTallano.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsPolicy, strFinancieleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strVoorraden = strVoorraden.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtInventories, txtInventoriesPolicy, strVoorraden.Trim, bLeegmakenBijGeenBedrag)

        strEigenVermogen = strEigenVermogen.Replace("  ", " ")
        strReserves = strReserves.Replace("  ", " ").Trim
        ' The reserves text is placed after the equity texts within the same policy.
        If strReserves <> "" Then strEigenVermogen = strEigenVermogen & " " & strReserves
        VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityPolicy, strEigenVermogen.Trim, bLeegmakenBijGeenBedrag)

        strVoorzieningen = strVoorzieningen.Replace("  ", " ")
        ' Provisions policy is keyed to the other-provisions amount box.
        VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionsOther, txtProvisionsPolicy, strVoorzieningen.Trim, bLeegmakenBijGeenBedrag)

        strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten.Replace("  ", " ").Trim
        ' As with general policies, this box is never cleared when nothing was collected.
        If strBijzondereResultaatBepalingsposten <> "" Then txtAccountingPrinciplesForDeterminingTheResult.Text = strBijzondereResultaatBepalingsposten

        strOverigeGrondslagen = strOverigeGrondslagen.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomePolicy, strOverigeGrondslagen.Trim, bLeegmakenBijGeenBedrag)

        strResultaat = strResultaat.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesPolicy, strResultaat.Trim, bLeegmakenBijGeenBedrag)

        ' Accrued income always receives an empty text, with the flag passed through.
        VullenOfLeegmakenToelichtingOfGrondslag(txtAccruedIncome, txtAccruedIncomePolicy, "", bLeegmakenBijGeenBedrag)
    End Sub

    ' From BalanceSheetNotesWindow2 (frmKrediet.xaml.vb).
    ''' <summary>
    ''' Returns False when the folder dialog is cancelled or generation throws, and True otherwise.
    ''' </summary>
    Private Function MaakExportXmlSymbid() As Boolean

        Dim ofd As New System.Windows.Forms.FolderBrowserDialog
        ofd.Description = "Selecteer de map waarin de instance moet worden opgeslagen..."
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim strPath = ofd.SelectedPath
            Mouse.OverrideCursor = Cursors.Wait

            Dim frmWaitMsg As New frmMsgBox
            With frmWaitMsg
                .txtMsg.Text = "Genereren van xbrl instance..."
                .txtProcedureInfo.Text = "De applicatie maakt een instance bestand aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
                .Show()

                PMmisc.DoEvents()
            End With
            Try

                ' The report's year chooses the taxonomy and the prefix, which must change together.
                Dim jaar As Integer = iRapportageJaar

                Dim UrlTaxonomy As String
                If jaar = 2013 Then
                    UrlTaxonomy = "http://www.nltaxonomie.nl/8.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2013.xsd"
                ElseIf jaar = 2014 Then
                    UrlTaxonomy = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
                Else
                    UrlTaxonomy = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
                End If

                ' prefixes zijn gekopieerd uit instanties die zijn aangeleverd
                Dim sPrefixBw2 As String = "bw2-i_"
                ' For later years every element name gets the longer prefix, e.g.
                ' "venj-bw2-i_Assets". The rj prefix stays the same for all years.
                If jaar > 2013 Then
                    sPrefixBw2 = "venj-" & sPrefixBw2
                End If

                Dim sPrefixRj As String = "rj-i_"

                ' begin consolidatietype voor het aanmaken van Accept-documenten
                Dim fsMember As AcceptDataTransport.FinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember
                ' Consolidated and commercial are the defaults. Only the exact strings
                ' "Enkelvoudig" and "Fiscaal" switch them.
                If sActieveJaarrekeningType = "Enkelvoudig" Then
                    fsMember = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
                End If

                Dim grMember As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
                If sActieveGrondslagType = "Fiscaal" Then
                    grMember = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
                End If

                ' MaakAcceptDoc must run before the KvK number and the data groups are added to
                ' the document.
                Dim ad As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.KvK, jaar, grMember, fsMember)
                ad.MaakAcceptDoc()
                ad.KvkNummer = HaalKvknummer()

                'common data

                Dim StartDate As DateTime = DirectCast(txtStartDateForFinancialPeriod, System.Windows.Controls.DatePicker).SelectedDate.Value
                Dim EndDate As DateTime = DirectCast(txtEndDateForFinancialPeriod, System.Windows.Controls.DatePicker).SelectedDate.Value
                Dim xd As XmlElement = ad.MaakAcceptCommonDataGroup(StartDate, EndDate, True)

                'scenario info

                Dim xdScenario As XmlElement = ad.MaakXmlDataGroupScenario(xd, False, True, AcceptDataTransport.EquityComponentsMember.EquityMember)


                ' Sent as the decimals attribute of every amount, so all amounts are reported to
                ' whole units.
                Dim decimalen As String = "0"
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "Assets", txtAssets.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "TradeReceivables", txtTradeReceivables.Text, decimalen)
                ' Always sent as 0, whatever the form holds.
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "TradeReceivablesMaturityExceedingOneYear", "0", decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CashAndCashEquivalents", txtCashAndCashEquivalents.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "AssetsCurrent", txtAssetsCurrent.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "Equity", txtEquity.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "LiabilitiesCurrent", txtLiabilitiesCurrent.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingIncome", txtOperatingIncome.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CostsRawMaterialsConsumables", txtCostsRawMaterialsConsumables.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CostsOutsourcedWorkOtherExternalExpenses", txtCostsOutsourcedWorkOtherExternalExpenses.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixRj & "WagesSalariesSocialSecurityCharges", txtWagesSalariesSocialSecurityCharges.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets", txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingExpensesOther", txtOperatingExpensesOther.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingExpenses", txtOperatingExpenses.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "NetResultAfterTax", txtNetResultAfterTax.Text, decimalen)

                Dim xbrlService As New AcceptService()
                Dim symbidXbrl As String = xbrlService.GenerateAcceptXbrl(ad.AcceptDoc.OuterXml, UrlTaxonomy, iRapportageJaar, LicentieService.Current.Licentiehouder.LicentieNummer)
                ' When the service returns an empty string, no file is written, but the function
                ' still returns True.
                If symbidXbrl <> "" Then
                    ' save as file
                    Dim fileNameSymbid As String = "Symbid_" & ad.KvkNummer & "_" & Format(EndDate, "MMyyyy")
                    Dim fullFilePathSymbid = strPath & "\" & fileNameSymbid & ".xbrl"
                    Dim fullFilePathSymbidAccept = strPath & "\" & fileNameSymbid & ".xml"

                    File.WriteAllText(fullFilePathSymbid, symbidXbrl)
                    PMmisc.Information("Instance '" & fileNameSymbid & ".xbrl" & "' opgeslagen in de map '" & strPath & "'.", Me)
                End If
            Catch ex As Exception
                ' OverrideCursor applies to the whole application, so it must be reset on every
                ' exit path or the wait cursor stays.
                frmWaitMsg.Close()
                Mouse.OverrideCursor = Nothing
                Return False
            End Try
            frmWaitMsg.Close()
            Mouse.OverrideCursor = Nothing
            Return True
        End If

        Return False

    End Function

    Private Function ControlerenSymbid() As Boolean
        'return true als de export gecontroleerd is. false als ok niet
        OpslaanDataVanFormulierInDataTables()

        If CheckSymbidData() = False Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Function CheckSymbidData() As Boolean

        'Algemeen wordt bij de export gecontroleerd op
        'Verplichte velden
        'De ingevulde data
        'Consistentie

        'Balans wordt bij de export gecontroleerd op
        'Verplichte velden
        'De ingevulde data
        'Consistentie
        iTellerCheckData = 0 ' de teller wordt alleen bij het optellen van meerdere velden gebruikt, niet als alleen checkdata op elkaar wordt uitgevoerd. 
        sTekstCheckData = "" ' wordt gebruikt in check-scripts om te controleren op 1 bepaald teken - bij tijdacc-check. Anders is de oude waarde nog aanwezig, dit levert foute meldingen op.
        ' Messages from all three sections build up in sTekstCheckData, so every problem is shown
        ' in one message.
        CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen, False)
        CheckDataConsistentieSymbid(sAlgemeen)

        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, False)
        CheckDataConsistentieSymbid(sBalans)

        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, False)
        CheckDataConsistentieSymbid(sWenv)

        ' Any message from any section blocks the export.
        If sTekstCheckData <> "" Then
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & System.Environment.NewLine _
                & sTekstCheckData & System.Environment.NewLine & System.Environment.NewLine _
                & "Wijzig eerst de waarden alvorens u de export kunt afronden."
            PMmisc.Information(sTekstCheckData, Me)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds one message per failed rule to the check text. The sWenv section has no checks.
    ''' </summary>
    Private Sub CheckDataConsistentieSymbid(sOnderdeel As String)
        'In deze routine worden de economische eenheden gecontroleerd

        Dim dr As DataRow
        Dim sTekst As String = ""

        Dim sTekstCheck As String = "Huidige periode - "

        'Checks op algemene info velden
        If sOnderdeel = sAlgemeen Then

            ' Assumes the table holds at least one row. Rows(0) throws on an empty table.
            dr = virtualPMdtAlgemeen.Rows(0)
            If HaalKvknummer() = "" Then
                sTekst = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(sTekst, sAlgemeen)
            End If

            'Vergelijk begin- en einddatum. De begindatum mag niet na de einddatum liggen.

            Dim datumvan As Date
            Dim datumtm As Date

            'Controle op de velden met periodestart en einddatum
            If dr.Item("StartDateForFinancialPeriod") Is DBNull.Value Or dr.Item("EndDateForFinancialPeriod") Is DBNull.Value _
                Then
                If dr.Item("StartDateForFinancialPeriod") Is DBNull.Value Then
                    sTekst = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sAlgemeen)
                End If
                If dr.Item("EndDateForFinancialPeriod") Is DBNull.Value Then
                    sTekst = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sAlgemeen)
                End If

                ' A missing date ends the Algemeen checks, so start and end are only compared when
                ' both are filled.
                Exit Sub
            Else
                datumvan = CDate(dr.Item("StartDateForFinancialPeriod"))
                datumtm = CDate(dr.Item("EndDateForFinancialPeriod"))
            End If

            ' Vergelijk begin en einddatum
            If Date.Compare(datumvan, datumtm) > 0 Then
                'datum1 > datum2
                sTekst = "De begindatum van de rapportage (" & Format(datumvan, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(datumtm, "dd-MM-yyyy") & ") liggen."
                VulTekstCheckData(sTekst, sAlgemeen)
                Exit Sub
            End If
        ElseIf sOnderdeel = sBalans Then
            'Indien zowel de velden 'Totaal Tallano' en 'Totaal Passiva' zijn gevuld dan checken of deze velden gelijk zijn.
            dr = virtualPMdtBalans.Rows(0)
            Dim Assets As String = dr.Item("Assets").ToString
            Dim EquityAndLiabilities As String = dr.Item("EquityAndLiabilities").ToString
            ' The comparison is on text, not amounts: "1000" and "1000.00" count as unequal, and
            ' two empty fields count as equal, which is why the empty check below is still needed.
            If Assets <> EquityAndLiabilities Then
                sTekstCheckGelijkheid = "(" & IIf(Assets = "", "leeg", Assets) & "<>" & IIf(EquityAndLiabilities = "", "leeg", EquityAndLiabilities) & ")"
                sTekst = sTekstCheck & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                VulTekstCheckData(sTekst, sOnderdeel)
            End If
            ' If both totals are empty, only this message appears. If just one is empty, the
            ' inequality message above appears as well.
            If Assets = "" Or EquityAndLiabilities = "" Then
                sTekst = sTekstCheck & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                VulTekstCheckData(sTekst, sOnderdeel)
            End If
        ElseIf sOnderdeel = sWenv Then

        End If

    End Sub

    ''' <summary>
    ''' Changes only the text boxes; the data tables are updated on the next save. An empty result
    ''' field does nothing.
    ''' </summary>
    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)

        'de knop om de balans opnieuw op te maken heeft dezelfde actie als de htm-knop. Omdat de afhandeling van de toegevoegde mutaties hierbij moeilijk is,
        'wijzigt deze knop alleen de waarden in de PMdtBalans. De balans-knoppen (behalve de refresh-knop) wijzen bij terechtkomst in de drilldownpagina zelf
        'naar de juiste positie in de drilldown.
        Dim sResult As String = txtResultForTheYear.Text
        If sResult = "" Then
            Exit Sub
        End If

        Dim txtBox As TextBox = Nothing

        'Het enige textveld waarin het resultaat kan worden opgenomen is 'Result for the year'. Voor de enkelvoudige balans is dit de eigen vermogens van de onderneming.
        'Voor de enkelvoudige balans is dit het veld "RetainedEarnings". Dit veld bevat ook de rest van de post die staan genoemd in
        ' specificaties van de balans.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            txtBox = txtEquityBusinessNaturalPersons
        Else
            txtBox = txtRetainedEarnings
        End If

        Try
            ' Adds the result to the current equity field, e.g. 1000 plus 250 gives 1250. If the
            ' equity field is empty or not a number, CDbl throws and the Catch replaces the field
            ' with the result alone; a result that is not a number leaves a numeric equity field
            ' and the result field as they are.
            Dim dTotaalResultaat As Double = CDbl(txtBox.Text)
            Dim dResult As Double = CDbl(sResult)
            txtBox.Text = (dTotaalResultaat + dResult).ToString
            ' Clearing the result field once it is posted means a second click leaves at the empty
            ' check above instead of adding the result twice.
            txtResultForTheYear.Text = ""
        Catch ex As Exception
            If Not IsNumeric(txtBox.Text) Then
                txtBox.Text = sResult
                txtResultForTheYear.Text = ""
            End If
        End Try

    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim visibilityResultaatVerwerking As Visibility

        visibilityResultaatVerwerking = Visibility.Hidden
        ' Only the value "Na" shows the button. Hidden keeps its layout space, so the panel does
        ' not shift.
        If cmbBalanceSheetBeforeAfterAppropriationResults.SelectedValue = "Na" Then
            visibilityResultaatVerwerking = Visibility.Visible
        End If
        cmdBalansVerwerkenResultaat.Visibility = visibilityResultaatVerwerking

    End Sub

    Private Sub CheckStatus500()
        'Hier worden alleen status 500 berichten aangemaakt. Om status 200 berichten sneller te laten verlopen, worden deze als notificatie op de client
        'laten queueën.

        'Er wordt een status bericht verstuurd bij een succesvol foutvrij gecontroleerd bestand.
        If iActieveRapportage = 0 OrElse (bGecontroleerd = False Or bVerzonden = False) Then
            Exit Sub
        End If

        Try
            ' The web call runs on its own thread so the window stays responsive. This Try only
            ' covers creating and starting the thread, not exceptions raised inside
            ' SetSBRStatus500.
            Dim strt As New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf SetSBRStatus500))
            strt.Start()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on a background thread and reads virtualPMdtAlgemeen from there. Its only output is
    ''' HasStatus500.
    ''' </summary>
    Private Sub SetSBRStatus500()
        'Call the sbr-webservice
        Dim client As New WebServicesSBRSoapClient
        'set het authenticate-object. De inhoud hiervan wordt gedowngrade in de SBR-webservice-manager
        Dim auth As New Authenticate
        auth.EMail = "SBRWebApp@service.example"
        auth.Password = "YOUR_PASSWORD"
        auth.Licentie = "YOUR_LICENSE"
        auth.IsChecked = True ' bevinden we ons in de testomgeving - false; anders true!

        Dim dr = virtualPMdtAlgemeen.Rows(0)
        Dim Btwnummer As String = HaalKvknummer()
        Dim startperiod As Date = CDate(dr.Item("StartDateForFinancialPeriod"))
        Dim enddperiod As Date = CDate(dr.Item("EndDateForFinancialPeriod"))

        Dim soort As BerichtSoort = WebServiceSBR.BerichtSoort.Alle
        ' TryParse without ignoreCase needs the exact enum spelling; otherwise no status is
        ' requested.
        If [Enum].TryParse(sBerichtsoortSBRManager, soort) = False Then
            Exit Sub
        End If

        Dim gotstatus500 As Boolean = False
        Try
            gotstatus500 = client.GetStatusPeriodeAanlevering(auth, Btwnummer, soort, iRapportageJaar, startperiod, enddperiod)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Reached only after a successful call; a failed call or an unparsable message type leaves
        ' HasStatus500 at its previous value.
        HasStatus500 = gotstatus500

    End Sub

End Class
End Namespace
