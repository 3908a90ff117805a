' Declares, as one part of a WPF window class, the controls of a credit report form. Free-text
' policy and disclosure TextBoxes mostly have a TextBlock beside them, and Expanders group related
' fields. A TabItem, ScrollViewer, Grid and StackPanel form the balance notes tab, and Buttons
' raise events that other members can handle. Every field is Friend and WithEvents, so code in the
' same assembly can reach the controls, and methods with Handles clauses on these fields are wired
' up automatically. The declarations hold no values, so each field is Nothing until something
' assigns a control to it.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' A txtInfo-prefixed TextBlock and the TextBox sharing the rest of its name form a caption and
    ''' input pair. Keep that pairing when adding a field so the two stay recognisable as one entry.
    ''' </summary>
    Friend WithEvents txtInfoAccountingPrinciplesForDeterminingTheResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPrinciplesForDeterminingTheResult As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingIncomePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingExpensesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Because the field is WithEvents, a handler with a Handles cmdGrondslagenVervers.Click clause
    ''' binds to whichever Button the field holds. Assigning a new Button to the field moves the
    ''' subscription from the old instance to the new one.
    ''' </summary>
    Friend WithEvents cmdGrondslagenVervers As System.Windows.Controls.Button
    ''' <summary>
    ''' Each container level, from the TabItem down through the ScrollViewer and Grid to the
    ''' StackPanel, has its own field, so each can be reached by name without walking the visual
    ''' tree.
    ''' </summary>
    Friend WithEvents tabToelichtingBalans As System.Windows.Controls.TabItem
    Friend WithEvents cmdToelichtingBalansVervers As System.Windows.Controls.Button
    Friend WithEvents scrToelichtingBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdToelichtingBalans As System.Windows.Controls.Grid
    Friend WithEvents stpToelichtingBalans As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Each Expander heads one group, and the fields declared after it name that group's controls.
    ''' Declaration order does not place them in the layout. expToelichtingBalansTallano and
    ''' expToelichtingBalansIva have no fields declared between them.
    ''' </summary>
    Friend WithEvents expToelichtingBalansTallano As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansIva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansMva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These Buttons have no paired text field, so they connect to behaviour only through handlers
    ''' on their events.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansInvesteringenMva As System.Windows.Controls.Button
    Friend WithEvents cmdLandAndBuildingsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdAircraftsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdShipsSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdParticipatingInterestsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As System.Windows.Controls.Button
    ''' <summary>
    ''' The four non-current receivables Buttons cover shareholders and participating interests,
    ''' group companies, other related parties, and other financial fixed assets. These categories
    ''' match the current receivables Buttons further down.
    ''' </summary>
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike its neighbours, this TextBox has no matching txtInfo TextBlock field, so no caption
    ''' for it is reachable by name here.
    ''' </summary>
    Friend WithEvents txtProvisionUnmarketableInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox also lacks a txtInfo partner and shares the receivables group with
    ''' txtReceivablesDisclosure.
    ''' </summary>
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As System.Windows.Controls.Button
    ''' <summary>
    ''' These are the current counterparts of the non-current receivables Buttons, so a change to
    ''' one category's specification usually concerns both Buttons.
    ''' </summary>
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansLiquideMiddelen As System.Windows.Controls.Expander
End Class
End Namespace
