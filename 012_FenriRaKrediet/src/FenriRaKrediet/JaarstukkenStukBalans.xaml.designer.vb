Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window
    
    Friend WithEvents txtProvisionPensionObligationsDescription As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtLiabilitiesCurrentPolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents expGrondslagenResultaat As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoAccountingPoliciesIncomeStatement As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtAccountingPoliciesIncomeStatement As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOperatingIncomePolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOperatingIncomePolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOperatingExpensesPolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOperatingExpensesPolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoExtraordinaryIncomePolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtExtraordinaryIncomePolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoExtraordinaryExpensesPolicy As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtExtraordinaryExpensesPolicy As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdGrondslagenVervers As System.Windows.Controls.Button
    
    Friend WithEvents tabToelichtingBalans As System.Windows.Controls.TabItem
    
    Friend WithEvents cmdToelichtingBalansVervers As System.Windows.Controls.Button
    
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
    
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Button
    
    Friend WithEvents cmdLandAndBuildingsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdAircraftsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShipsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoFinancialAssetsDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtFinancialAssetsDisclosure As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoParticipatingInterestsDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtParticipatingInterestsDisclosure As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdParticipatingInterestsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As System.Windows.Controls.Button
    
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As System.Windows.Controls.Button
    
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoInventoriesDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtInventoriesDisclosure As System.Windows.Controls.TextBox
    
    Friend WithEvents txtProvisionUnmarketableInventories As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBox
    
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoConstructionContractsDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtConstructionContractsDisclosure As System.Windows.Controls.TextBox
End Class
End Namespace
