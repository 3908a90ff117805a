' Declares a WPF window class whose fields hold its going-concern and group-structure inputs,
' consolidation buttons, and balance-sheet controls for intangible, tangible and financial fixed
' assets. The class has no methods, so nothing here moves data between the fields. Each field is
' Friend WithEvents: code in the same assembly can read or replace it, and handlers bound with a
' Handles clause follow whichever control the field holds.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one; assigning Nothing leaves them attached to
    ''' nothing.
    ''' </summary>
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each TextBlock here displays text but cannot take typing, so text read from a txtInfo field
    ''' is never user input, unlike the TextBox that follows it.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These five consolidation buttons are only declared here; this declaration gives them no
    ''' click behaviour.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    ''' <summary>
    ''' Typed fields for the tab, its ScrollViewer and its Grid let code reach them directly instead
    ''' of searching the visual tree.
    ''' </summary>
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' Despite the chk prefix, both are RadioButton controls, so IsChecked returns a nullable
    ''' Boolean and code must handle Nothing as well as True and False.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoBalansFiscComm As System.Windows.Controls.TextBlock
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    ''' <summary>
    ''' TextBox values are strings, so an amount typed here must be converted before arithmetic, and
    ''' empty or non-numeric text has to be handled first.
    ''' </summary>
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Nothing in this class links txtIntangibleAssets to the six fields above it, so any agreement
    ''' between their values depends on the code that reads them.
    ''' </summary>
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieInvesteringenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLand As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    ''' <summary>
    ''' txtBuildings and txtLand are separate fields from txtLandAndBuildings, and this class does
    ''' not keep their values consistent with it.
    ''' </summary>
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperties As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button
    ''' <summary>
    ''' The aircraft and ship value fields each follow a specification button declared just before
    ''' them.
    ''' </summary>
    Friend WithEvents txtAircraftsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As System.Windows.Controls.Button
    Friend WithEvents txtShipsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents txtMachinery As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Like the intangible field, txtPropertyPlantEquipment has no declared link to the
    ''' tangible-asset fields above it.
    ''' </summary>
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    ''' <summary>
    ''' Each noncurrent receivable field is preceded by its own specification button.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesFromGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtInvestmentsInParticipatingInterestsInGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This last button has no value field declared after it in this class.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As System.Windows.Controls.Button
End Class
End Namespace
