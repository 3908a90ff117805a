Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    Friend WithEvents txtReceivablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As System.Windows.Controls.Button

    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieDeelnemingen As System.Windows.Controls.Button

    Friend WithEvents txtInvestmentsGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtInvestmentsOtherRelatedParties As System.Windows.Controls.TextBox

    Friend WithEvents txtInvestmentsOther As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As System.Windows.Controls.Button

    Friend WithEvents txtSecuritiesOtherNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As System.Windows.Controls.Button

    Friend WithEvents txtFinancialFixedAssetsOther As System.Windows.Controls.TextBox

    Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtAssetsNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingVoorraden As System.Windows.Controls.Button

    Friend WithEvents txtWorkInProgress As System.Windows.Controls.TextBox

    Friend WithEvents txtInventoryRawMaterialsConsumables As System.Windows.Controls.TextBox

    Friend WithEvents txtInventoryFinishedTradeGoods As System.Windows.Controls.TextBox

    Friend WithEvents txtPrepaymentsInventories As System.Windows.Controls.TextBox

    Friend WithEvents txtInventories As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As System.Windows.Controls.Button

    Friend WithEvents txtConstructionContractsAssets As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingVorderingen As System.Windows.Controls.Button

    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As System.Windows.Controls.Button

    Friend WithEvents txtTradeReceivables As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As System.Windows.Controls.Button

    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button

    Friend WithEvents txtReceivablesGroupCompaniesCurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen As System.Windows.Controls.Button

    Friend WithEvents txtReceivablesOtherRelatedPartiesCurrent As System.Windows.Controls.TextBox

    Friend WithEvents txtShortTermPartLongTermReceivablesParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents txtShortTermPartLongTermReceivablesGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtShortTermPartLongTermReceivablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As System.Windows.Controls.Button

    Friend WithEvents txtReceivablesOtherCurrent As System.Windows.Controls.TextBox

    Friend WithEvents txtDeferredTaxAssetsCurrent As System.Windows.Controls.TextBox

    Friend WithEvents txtCalledUpShareCapital As System.Windows.Controls.TextBox

    Friend WithEvents txtPensionReceivables As System.Windows.Controls.TextBox

    Friend WithEvents txtTaxReceivables As System.Windows.Controls.TextBox

    Friend WithEvents txtCurrentAccountDirectors As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As System.Windows.Controls.Button

    Friend WithEvents txtAccruedIncome As System.Windows.Controls.TextBox

    Friend WithEvents txtReceivables As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button

    Friend WithEvents txtSecurities As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button

    Friend WithEvents txtBankCredits As System.Windows.Controls.TextBox

    Friend WithEvents txtBalanceGBankAccounts As System.Windows.Controls.TextBox

    Friend WithEvents txtLiquidAssetsOther As System.Windows.Controls.TextBox

    Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox

    Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button

    Friend WithEvents txtAssets As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button

    Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock

End Class
End Namespace
