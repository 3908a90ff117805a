' Declares the controls of a WPF window as Friend WithEvents fields and holds no logic of its own.
' Because the class is Partial, other parts of BalanceSheetNotesWindow can attach handlers to
' these fields with Handles clauses, and any code in the same assembly can read or set them. Most
' TextBox fields have a TextBlock partner with the same name stem plus Info. Expander fields mark
' groups of related controls, and the Button fields can raise Click events.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Class BalanceSheetNotesWindow

    Inherits Window


    ''' <summary>
    ''' Both TextBlocks and TextBoxes use the txt prefix, so only the Info part tells a TextBlock
    ''' from its TextBox partner. For example, txtInfoOperatingIncomePolicy pairs with
    ''' txtOperatingIncomePolicy.
    ''' </summary>
    Friend WithEvents txtInfoAccountingPrinciplesForDeterminingTheResult As TextBlock
    Friend WithEvents txtAccountingPrinciplesForDeterminingTheResult As TextBox
    Friend WithEvents txtInfoOperatingIncomePolicy As TextBlock
    Friend WithEvents txtOperatingIncomePolicy As TextBox
    Friend WithEvents txtInfoOperatingExpensesPolicy As TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As TextBox
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As TextBox
    Friend WithEvents cmdGrondslagenVervers As Button
    ''' <summary>
    ''' The TabItem, ScrollViewer, Grid and StackPanel types can nest inside one another. Field
    ''' order does not set that nesting or any visual layout; the order of declarations here has no
    ''' effect on the screen.
    ''' </summary>
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    Friend WithEvents scrToelichtingBalans As ScrollViewer
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents stpToelichtingBalans As StackPanel
    ''' <summary>
    ''' Expander fields are declared ahead of the fields whose name stems belong to their section.
    ''' Each expander can collapse its content independently of the others.
    ''' </summary>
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
    ''' <summary>
    ''' The Button fields carry no state here. Any action they take comes from handlers attached to
    ''' their Click events, for example through a Handles clause on one of these fields.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As Button
    Friend WithEvents cmdToelichtingBalansInvesteringenMva As Button
    Friend WithEvents cmdLandAndBuildingsSpecification As Button
    Friend WithEvents cmdAircraftsSpecification As Button
    Friend WithEvents cmdShipsSpecification As Button
    Friend WithEvents expToelichtingBalansFva As Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As TextBox
    Friend WithEvents cmdParticipatingInterestsSpecification As Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As Button
    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As Button
    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As Button
    Friend WithEvents expToelichtingBalansVoorraden As Expander
    Friend WithEvents txtInfoInventoriesDisclosure As TextBlock
    Friend WithEvents txtInventoriesDisclosure As TextBox
    ''' <summary>
    ''' Unlike most TextBoxes in this list, txtProvisionUnmarketableInventories has no matching
    ''' txtInfo TextBlock declared.
    ''' </summary>
    Friend WithEvents txtProvisionUnmarketableInventories As TextBox
    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As TextBlock
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As TextBox
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As TextBox
    Friend WithEvents expToelichtingBalansVorderingen As Expander
    Friend WithEvents txtInfoReceivablesDisclosure As TextBlock
    Friend WithEvents txtReceivablesDisclosure As TextBox
    ''' <summary>
    ''' txtReceivablesMaturityExceedingOneYearDisclosure also has no txtInfo partner, while the
    ''' TextBoxes before and after it each have one.
    ''' </summary>
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansEffecten As Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As TextBlock
    Friend WithEvents txtSecuritiesDisclosure As TextBox
    ''' <summary>
    ''' Every field here is WithEvents, so assigning a new control to one moves its Handles-based
    ''' handlers to the new instance. Setting a field to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents expToelichtingBalansLiquideMiddelen As Expander
End Class
End Namespace
