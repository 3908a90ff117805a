Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    
    Friend WithEvents txtOtherFinancialFixedAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents txtAssetsNonCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As System.Windows.Controls.Button
    
    Friend WithEvents txtWorkInProgress As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRawMaterials As System.Windows.Controls.TextBox
    
    Friend WithEvents txtFinishedGoods As System.Windows.Controls.TextBox
    
    Friend WithEvents txtOtherInventories As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInventories As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As System.Windows.Controls.Button
    
    Friend WithEvents txtTradeReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As System.Windows.Controls.Button
    
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button
    
    Friend WithEvents txtReceivablesGroupCompaniesCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents txtShortTermPartLongTermReceivablesGroupCompanies As System.Windows.Controls.TextBox
    
    Friend WithEvents txtTaxesReceivable As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As System.Windows.Controls.Button
    
    Friend WithEvents txtAccruedIncome As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As System.Windows.Controls.Button
    
    Friend WithEvents txtOtherReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents txtReceivables As System.Windows.Controls.TextBox
    
    Friend WithEvents txtConstructionContracts As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button
    
    Friend WithEvents txtSecurities As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button
    
    Friend WithEvents txtBankCredits As System.Windows.Controls.TextBox
    
    Friend WithEvents txtBalanceGBankAccounts As System.Windows.Controls.TextBox
    
    Friend WithEvents txtOtherLiquidAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox
    
    Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button
    
    Friend WithEvents txtAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
    
    Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
    
    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingAgio As System.Windows.Controls.Button
    
    Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingHerwaarderingsreserve As System.Windows.Controls.Button
    
    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingStatutaireReserves As System.Windows.Controls.Button
    
    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingAndereWettelijkeReserves As System.Windows.Controls.Button
    
    Friend WithEvents txtOtherLegalReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingHerinvesteringsreserve As System.Windows.Controls.Button
    
    Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingOverigeFiscaleReserves As System.Windows.Controls.Button
    
    Friend WithEvents txtOtherFiscalReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansNaarToelichtingOverigeReserves As System.Windows.Controls.Button
    
    Friend WithEvents txtOtherReserves As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
    
    Friend WithEvents cmdBalansNaarToelichtingResultaatBoekjaar As System.Windows.Controls.Button
End Class
End Namespace
