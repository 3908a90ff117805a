Namespace FenriRaKrediet
    Partial Class CreditReportWindow2
        Inherits System.Windows.Window

        Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
        Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
        Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
        Friend WithEvents lvwGrondslagenStelselwijzigingen As SortableWPFGridView.SortableListView
        Friend WithEvents expGrondslagenTallano As System.Windows.Controls.Expander
        Friend WithEvents txtInfoAssetsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtAssetsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoAssetsNoncurrentPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtAssetsNoncurrentPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoIntangibleAssetsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtIntangibleAssetsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoFinancialAssetsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtFinancialAssetsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoAssetsCurrentPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtAssetsCurrentPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoInventoriesPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoConstructionContractsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtConstructionContractsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoReceivablesPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtReceivablesPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoAccruedIncomePolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtAccruedIncomePolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoSecuritiesPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtSecuritiesPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents expGrondslagenPassiva As System.Windows.Controls.Expander
        Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoEquityPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtEquityPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoProvisionsPolicy As System.Windows.Controls.TextBlock
        Friend WithEvents txtProvisionsPolicy As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoProvisionPensionObligationsDescription As System.Windows.Controls.TextBlock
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
        Friend WithEvents scrToelichtingBalans As System.Windows.Controls.ScrollViewer
        Friend WithEvents grdToelichtingBalans As System.Windows.Controls.Grid

    End Class
End Namespace
