' Declares fields for the controls of a WPF window, so the class's code can read and write the
' controls and handle their events. The class derives from Window and implements
' INotifyPropertyChanged, IComponentConnector and IStyleConnector. Every field is Friend, so any
' code in the assembly can reach it. Every field is also WithEvents, so any Handles clause naming
' a field attaches its handler when that field is assigned and detaches it when the field is
' replaced or set to Nothing. Until a field is assigned it holds Nothing, and using its members
' throws a NullReferenceException.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2


    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

    ''' <summary>
    ''' TextBox.Text is a String that is empty by default rather than Nothing. Any numeric use of
    ''' these boxes therefore has to parse that string and cope with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtSecuritiesOtherNoncurrent As TextBox
    ''' <summary>
    ''' Button fields raise Click. A handler that names one of them in a Handles clause runs only
    ''' while the field holds a control, so clearing the field stops that handler.
    ''' </summary>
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
    ''' <summary>
    ''' TextBox and Button fields are interleaved here. The type of each field, not its position in
    ''' the list, decides which events and properties it offers.
    ''' </summary>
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
    Friend WithEvents txtCashInHand As TextBox
    Friend WithEvents txtCreditBalancesOnBankAccounts As TextBox
    Friend WithEvents txtBillsExchangeCheques As TextBox
    Friend WithEvents txtCashAndCashEquivalents As TextBox
    Friend WithEvents txtAssetsCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenTallano As Button
    Friend WithEvents txtAssets As TextBox
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As Button
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As Button
    ''' <summary>
    ''' A TextBlock displays text but gives the user no way to edit it, unlike the TextBox fields
    ''' around it. Its content can only change through code setting its Text or Inlines.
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
    Friend WithEvents txtReservesOther As TextBox
    ''' <summary>
    ''' Renaming or removing any of these fields breaks, at compile time, each Handles clause and
    ''' each reference that names it.
    ''' </summary>
    Friend WithEvents txtRetainedEarnings As TextBox


End Class

End Namespace
