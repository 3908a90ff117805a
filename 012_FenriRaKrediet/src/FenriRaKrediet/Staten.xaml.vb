' Declares the control references for a WPF window: editable TextBox fields, Button fields and two
' read-only TextBlock fields, all held as Friend WithEvents members of a partial class whose other
' declarations merge into this same type. The Imports lets TextBox, Button and TextBlock appear
' unqualified, while the base Window is written with its full System.Windows name because that
' namespace is not imported here. Each field is Nothing until assigned, so reading a member
' through it before assignment raises a NullReferenceException.
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region "Balans"
    ''' <summary>
    ''' WithEvents turns each field into a property: assigning a new control detaches any
    ''' Handles-bound methods of this class from the old control and attaches them to the new one,
    ''' so reassigning a field keeps its event wiring, while setting it to Nothing drops it. Friend
    ''' makes the field reachable from any code in the same assembly, not only from this class.
    ''' </summary>
    Friend WithEvents txtSecuritiesOtherNoncurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As Button
    Friend WithEvents txtFinancialFixedAssetsOther As TextBox
    Friend WithEvents txtFinancialAssets As TextBox
    Friend WithEvents txtAssetsNoncurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As Button
    Friend WithEvents txtWorkInProgress As TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As TextBox
    Friend WithEvents txtPrepaymentsInventories As TextBox
    Friend WithEvents txtInventories As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As Button
    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As Button
    Friend WithEvents txtConstructionContractsAssets As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As Button
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As Button
    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As Button
    Friend WithEvents txtTradeReceivables As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtReceivablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As Button
    Friend WithEvents txtReceivablesOtherCurrent As TextBox
    Friend WithEvents txtDeferredTaxAssetsCurrent As TextBox
    Friend WithEvents txtCalledUpShareCapital As TextBox
    Friend WithEvents txtPensionReceivables As TextBox
    Friend WithEvents txtTaxReceivables As TextBox
    Friend WithEvents txtCurrentAccountManagingSupervisoryDirectors As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As Button
    Friend WithEvents txtAccruedIncome As TextBox
    Friend WithEvents txtReceivables As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As Button
    Friend WithEvents cmdBalansNaarToelichtingEffecten As Button
    Friend WithEvents txtSecurities As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As Button
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As Button
    Friend WithEvents txtBankCredits As TextBox
    Friend WithEvents txtBalanceGBankAccounts As TextBox
    Friend WithEvents txtLiquidAssetsOther As TextBox
    Friend WithEvents txtCashAndCashEquivalents As TextBox
    Friend WithEvents txtAssetsCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenTallano As Button
    Friend WithEvents txtAssets As TextBox
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As Button
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As Button
    ''' <summary>
    ''' Unlike the TextBox fields, a TextBlock only displays text and offers no user editing or
    ''' TextChanged event, so a Handles clause on it can bind only to events a TextBlock actually
    ''' raises.
    ''' </summary>
    Friend WithEvents txtInfoShareCapital As TextBlock
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As Button
    Friend WithEvents txtShareCapital As TextBox
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As TextBlock
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As Button
    Friend WithEvents txtEquityBusinessNaturalPersons As TextBox
    Friend WithEvents txtSharePremium As TextBox
    Friend WithEvents txtRevaluationReserve As TextBox
    Friend WithEvents txtStatutoryReserves As TextBox
    Friend WithEvents txtLegalReserves As TextBox
    Friend WithEvents txtReinvestmentReserve As TextBox
    Friend WithEvents txtFiscalReservesOther As TextBox
    ''' <summary>
    ''' Field names must stay unique across every part of this partial class, and renaming one
    ''' breaks, at compile time, any Handles clause or reference that still uses the old name.
    ''' </summary>
    Friend WithEvents txtReservesOther As TextBox
#End Region

End Class
End Namespace
