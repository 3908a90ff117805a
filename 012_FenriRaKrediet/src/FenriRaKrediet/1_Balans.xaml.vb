Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets handler methods in other parts of this partial class attach through Handles
    ''' clauses. Assigning a different control to one of these fields moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The txtInfo prefix here names a TextBlock, not a TextBox. It is display-only, and code
    ''' written against TextBox members will not compile against it.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Paired by name with the TextBlock just above it, but they are separate controls, so hiding,
    ''' enabling or clearing one leaves the other as it is.
    ''' </summary>
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Another TextBlock with a txt prefix. It takes no typed input and raises no TextChanged
    ''' event, unlike the TextBox declared on the next line.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Setting a WithEvents field such as this one to Nothing detaches every handler bound to it
    ''' through Handles until another control is assigned.
    ''' </summary>
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Friend makes these controls reachable from anywhere in the assembly, not only from this
    ''' window, so renaming or retyping one can break callers outside this class.
    ''' </summary>
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Like the name field before it, this is a free-text TextBox. Nothing in these declarations
    ''' links a location to a name, so any check that both are filled has to be written in code.
    ''' </summary>
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Handles clause that names any of these five Buttons must use an event that a Button
    ''' raises, such as Click, or the class will not compile.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    ''' <summary>
    ''' This is the only TabItem field here. A TabItem holds a single Content element, so anything
    ''' placed on this tab sits inside one child.
    ''' </summary>
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' Despite the chk prefix both controls are RadioButtons, not CheckBoxes. A cast to CheckBox
    ''' fails at run time.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' WPF unchecks the other RadioButton only if both share a GroupName or, with no GroupName, the
    ''' same parent panel. IsChecked is a nullable Boolean, so compare it to True rather than using
    ''' it directly as a Boolean.
    ''' </summary>
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' This is also a display-only TextBlock despite its txt prefix.
    ''' </summary>
    Friend WithEvents txtInfoBalansFiscComm As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A ScrollViewer takes a single Content, so many rows scroll together only when one container,
    ''' such as a Grid, is that child.
    ''' </summary>
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    ''' <summary>
    ''' Text on each amount box is a String, so using it as a number needs parsing that copes with
    ''' an empty box and with the current culture's decimal separator.
    ''' </summary>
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
    ''' <summary>
    ''' Shares its name stem with the button just above, but the two are independent fields, so
    ''' disabling the button does not lock this box.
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
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As System.Windows.Controls.Button
    ''' <summary>
    ''' From here down, each cmd field is a Button and each txt field is a TextBox, so a loop over
    ''' these controls must test for both types.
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
    ''' This is the last field declared. A control added after it needs WithEvents too if Handles
    ''' clauses are to target it.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As System.Windows.Controls.Button
End Class
End Namespace
