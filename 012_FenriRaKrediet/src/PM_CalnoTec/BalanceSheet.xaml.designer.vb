Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow
    
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector, System.ComponentModel.INotifyPropertyChanged
    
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
    
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As System.Windows.Controls.Button
    
    Friend WithEvents txtReceivablesOtherCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents txtDeferredTaxAssetsCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents txtCalledUpShareCapital As System.Windows.Controls.TextBox
    
    Friend WithEvents txtPensionReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents txtTaxReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents txtCurrentAccountManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As System.Windows.Controls.Button
    
    Friend WithEvents txtAccruedIncome As System.Windows.Controls.TextBox
    
    Friend WithEvents txtReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button
    
    Friend WithEvents txtSecurities As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button
    
    Friend WithEvents txtCashInHand As System.Windows.Controls.TextBox
    
    Friend WithEvents txtCreditBalancesOnBankAccounts As System.Windows.Controls.TextBox
    
    Friend WithEvents txtBillsExchangeCheques As System.Windows.Controls.TextBox
    
    Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox
    
    Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button
    
    Friend WithEvents txtAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
    
    Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
    
    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
    
    Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
    
    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents txtLegalReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
    
    Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox
    
End Class
End Namespace
