' Declares the controls of a WPF window as Friend WithEvents fields, so code in the same assembly
' can read and set them, and methods declared with Handles clauses naming a field receive that
' control's events. The fields hold TextBox inputs, TextBlock labels, Buttons, two RadioButtons, a
' TabItem, a ScrollViewer and a Grid. Each field is Nothing until a control instance is assigned
' to it. Because the fields are WithEvents, assigning a new instance moves any Handles-bound
' handlers from the old control to the new one.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' TextBox fields accept user edits through their String Text property, so the control can hold
    ''' any characters, and numeric or structured use of that text needs its own parsing.
    ''' </summary>
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Typed as TextBlock despite the txt prefix, so it shows text but takes no keyboard input and
    ''' has no TextChanged event; check the declared type, not the prefix, before treating a txt
    ''' field as an input.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Buttons raise Click, which reaches a method only through a Handles clause naming this field,
    ''' so the field must hold the live button instance for that handler to run.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' Declared as RadioButton rather than CheckBox despite the chk prefix; RadioButtons sharing a
    ''' GroupName, or a parent panel when no GroupName is set, are mutually exclusive, so checking
    ''' one unchecks the other.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoBalansFiscComm As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A ScrollViewer holds exactly one Content element and scrolls it when it is larger than the
    ''' viewport, while the Grid that follows arranges its children by row and column definitions.
    ''' </summary>
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieInvesteringenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLand As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperties As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button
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
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As System.Windows.Controls.Button
    ''' <summary>
    ''' Being Friend, this and every other TextBox field can have its Text overwritten by any code
    ''' in the assembly; such writes still raise TextChanged, just as typing does.
    ''' </summary>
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
    ''' Like every other Button here, it carries no data of its own, and whatever it triggers comes
    ''' from a Click handler bound through the WithEvents field.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As System.Windows.Controls.Button

End Class
End Namespace
