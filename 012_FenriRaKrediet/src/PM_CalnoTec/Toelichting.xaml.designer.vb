Namespace PM_CalnoTec
    Partial Public Class CreditReportWindow2
        Inherits System.Windows.Window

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

        Friend WithEvents txtFiscalReservesOther As System.Windows.Controls.TextBox

        Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox

        Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button

        Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox

        Friend WithEvents txtEquity As System.Windows.Controls.TextBox

        Friend WithEvents txtInfoNoncontrollingInterest As System.Windows.Controls.TextBlock

        Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As System.Windows.Controls.Button

        Friend WithEvents txtNoncontrollingInterest As System.Windows.Controls.TextBox

        Friend WithEvents txtInfoEquityGroup As System.Windows.Controls.TextBlock

        Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As System.Windows.Controls.Button

        Friend WithEvents txtEquityGroup As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As System.Windows.Controls.Button

        Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As System.Windows.Controls.Button

        Friend WithEvents txtProvisionPensionObligations As System.Windows.Controls.TextBox

        Friend WithEvents txtProvisionTaxLiabilities As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As System.Windows.Controls.Button

        Friend WithEvents txtProvisionsOther As System.Windows.Controls.TextBox

        Friend WithEvents txtProvisions As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button

        Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button

        Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As System.Windows.Controls.Button

        Friend WithEvents txtSubordinatedLoansNoncurrent As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As System.Windows.Controls.Button

        Friend WithEvents txtPayablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button

        Friend WithEvents txtPayablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox

        Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button

    End Class
End Namespace
