' Declares, as fields of a partial WPF window class, references to TextBox, TextBlock, Button and
' RadioButton controls, so every part of the partial class shares the same control references.
' Because each field is Friend WithEvents, any method of the class with a Handles clause naming a
' field is attached to that control's events. Assigning a different control to a field moves those
' handlers to the new control. No field is assigned here, so each stays Nothing until a control is
' assigned to it.
Imports System.Windows.Controls
Imports BRANODEX.CompositeControls
Imports BRANODEX.Domain
Imports BRANODEX.Services.DataLayer.MKB

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region "PROPERTIES"

    ''' <summary>
    ''' TextBlock fields show read-only text, while each TextBox with a matching name accepts typed
    ''' input; being Friend, both are reachable from anywhere in the assembly, not only this class.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As TextBlock
    Friend WithEvents txtGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As TextBox
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As TextBox
    ''' <summary>
    ''' WithEvents exposes each Button's Click event, so a Handles clause on one of these names runs
    ''' when that button is clicked and stops running once the field is set to Nothing.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As Button
    ''' <summary>
    ''' These two RadioButtons clear each other only if WPF places them in the same parent or
    ''' GroupName; these declarations alone do not group them.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As RadioButton
    Friend WithEvents chkBalansVorige As RadioButton
    Friend WithEvents txtInfoBalansFiscComm As TextBlock
    Friend WithEvents cmdBalansTallanoNaarPassiva As Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As Button
    Friend WithEvents cmdBalansNaarToelichtingIva As Button
    ''' <summary>
    ''' TextBox.Text is always a String, so any number read from these boxes must be parsed from
    ''' Text before it is used in arithmetic.
    ''' </summary>
    Friend WithEvents txtCostsIncorporationShareIssue As TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As TextBox
    Friend WithEvents txtGoodwill As TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As TextBox
    Friend WithEvents txtIntangibleAssets As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenMva As Button
    Friend WithEvents cmdBalansNaarToelichtingMva As Button
    Friend WithEvents txtBuildings As TextBox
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
    Friend WithEvents txtReceivablesGroupCompaniesNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieDeelnemingen As Button
    Friend WithEvents txtInvestmentsGroupCompanies As TextBox
    Friend WithEvents txtInvestmentsOtherRelatedParties As TextBox
    Friend WithEvents txtInvestmentsOther As TextBox
    ''' <summary>
    ''' Like every field above, this Button stays Nothing until it is assigned, so touching it
    ''' before then raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As Button

#End Region

End Class
End Namespace
