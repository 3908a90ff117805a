' Declares the control references for a WPF window made of text entry boxes, descriptive text
' blocks, buttons and collapsible Expander sections. Every field is Friend and WithEvents, so code
' in the same assembly can reach the controls, and Handles clauses in this class can subscribe to
' their events. Assigning a new control to such a field moves those Handles subscriptions to it.
' The class also takes on INotifyPropertyChanged and the WPF IComponentConnector and
' IStyleConnector contracts, which the XAML loader uses to hand named elements and styled-element
' events to the window.
Imports System.ComponentModel
Imports BRANODEX.Services
Imports PM.DesignInput
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports BRANODEX.Domain.ViewModels
Imports System.Windows.Controls.Primitives

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

    ''' <summary>
    ''' Most entry fields come in pairs: a txtInfo TextBlock next to the TextBox with the same name
    ''' stem, so a matching pair can be found by name alone.
    ''' </summary>
    Friend WithEvents txtInfoAccountingPrinciplesForDeterminingTheResult As TextBlock
    Friend WithEvents txtAccountingPrinciplesForDeterminingTheResult As TextBox
    Friend WithEvents txtInfoOperatingIncomePolicy As TextBlock
    Friend WithEvents txtOperatingIncomePolicy As TextBox
    Friend WithEvents txtInfoOperatingExpensesPolicy As TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As TextBox
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As TextBox
    ''' <summary>
    ''' Buttons are WithEvents so that their Click handlers can be attached with a Handles clause
    ''' rather than AddHandler.
    ''' </summary>
    Friend WithEvents cmdGrondslagenVervers As Button
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    ''' <summary>
    ''' These layout containers are kept as fields so that code can reach them directly rather than
    ''' searching the visual tree.
    ''' </summary>
    Friend WithEvents scrToelichtingBalans As ScrollViewer
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents stpToelichtingBalans As StackPanel
    ''' <summary>
    ''' An Expander can collapse its content, so controls inside a collapsed section still exist as
    ''' objects and keep their values.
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
    ''' This run of buttons has no matching text fields, so each button stands on its own within its
    ''' section.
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
    ''' Unlike its neighbours, this TextBox has no txtInfo TextBlock field. The same holds for
    ''' txtReceivablesMaturityExceedingOneYearDisclosure.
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
    ''' Like every field here, this one holds Nothing until a control is assigned to it, so code
    ''' that runs before the window is loaded must check for Nothing before use.
    ''' </summary>
    Friend WithEvents expToelichtingBalansLiquideMiddelen As Expander
End Class
End Namespace
