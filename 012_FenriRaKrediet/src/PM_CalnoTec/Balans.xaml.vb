' Declares, as one part of a partial WPF window class, the control references that other code uses
' to reach the balance-sheet and disclosure inputs. Each field is Friend WithEvents, so any code
' in the same assembly can read or set the controls, and a method with a Handles clause on one of
' these fields is wired to that control's events. The fields start as Nothing and must hold the
' live controls before any handler or other member uses them, or a NullReferenceException results.
Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Most disclosure fields come in pairs: a TextBlock whose name starts with txtInfo, which WPF
    ''' shows as text the user cannot edit, followed by a TextBox with the same stem that the user
    ''' can type into.
    ''' </summary>
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike the disclosure fields above, these two TextBoxes have no txtInfo TextBlock declared
    ''' next to them.
    ''' </summary>
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Buttons raise Click, and because these fields are WithEvents, a method declared with Handles
    ''' on one of these names runs on each click; renaming a field here makes every Handles clause
    ''' that names it fail to compile.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' In WPF, radio buttons that share a parent panel or a GroupName clear each other when one is
    ''' checked, so when these two are grouped that way at most one reports IsChecked as True.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoBalansFiscComm As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-wired methods from the old
    ''' control and attaches them to the new one, so replacing this ScrollViewer or Grid keeps their
    ''' event wiring.
    ''' </summary>
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    ''' <summary>
    ''' Amount fields are plain TextBoxes, so their Text is a String; code that treats them as
    ''' numbers has to parse it and deal with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBusinessPremises As System.Windows.Controls.TextBox
    Friend WithEvents txtLand As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Specification buttons sit between the amount TextBoxes in this list, but field declaration
    ''' order has no effect on where WPF places the controls.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperty As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button
    Friend WithEvents txtAircraftsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As System.Windows.Controls.Button
    Friend WithEvents txtShipsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents txtMachinery As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents txtConstructionInProgressPrepaymentsPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Like the other amount fields, this TextBox holds whatever text was typed or assigned;
    ''' nothing here ties its value to the fields listed before it.
    ''' </summary>
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared last; like every button here, it runs nothing on click until a Handles clause or
    ''' AddHandler names it.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button
End Class
End Namespace
