' Declares, as one part of a WPF window class, the text boxes, text blocks and buttons for the
' current-asset, equity, provision and long-term liability sections of a balance sheet notes
' screen. The part holds only field declarations and no logic. Each field is Friend, so any code
' in the same assembly can reach the control, and WithEvents, so event handlers written with
' Handles clauses on that field follow whatever control is stored in it. The fields start as
' Nothing. Any code that reads or writes a control must run after the field has been assigned, or
' it fails with a null reference.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4

    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents means that assigning a new control to this field detaches Handles-based handlers
    ''' from the previous control and attaches them to the new one. Assigning Nothing leaves the
    ''' handlers connected to no control.
    ''' </summary>
    Friend WithEvents txtShortTermReceivablesPrivateLoans As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Button fields are WithEvents so that a Click handler can be declared with a Handles clause
    ''' naming this field. Such a handler runs only while the field refers to the button that was
    ''' actually clicked.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieKortlopendDeelLanglopendeVorderingenAP As System.Windows.Controls.Button

    Friend WithEvents txtShortTermPartLongTermReceivablesShareholdersParticipants As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieKortlopendDeelLanglopendeVorderingenDB As System.Windows.Controls.Button

    Friend WithEvents txtShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtAccruedIncomeFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtTaxesReceivable As System.Windows.Controls.TextBox

    Friend WithEvents txtPrepayments As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherReceivables As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This total box is declared the same way as the item boxes above it. No arithmetic links them
    ''' in this part, so its Text holds only what other code or the user puts in it.
    ''' </summary>
    Friend WithEvents txtReceivablesTotalFiscal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingVoorraden As System.Windows.Controls.Button

    Friend WithEvents txtWorkInProgressFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtDepositWorkInProgress As System.Windows.Controls.TextBox

    Friend WithEvents txtRawAndAncillaryMaterialsFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtFinishedProductsAndCommercialGoodsFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherInventories As System.Windows.Controls.TextBox

    Friend WithEvents txtStockTotalFiscal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button

    Friend WithEvents txtSecuritiesFiscal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button

    Friend WithEvents txtBankCreditsFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtBalanceGBankAccounts As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherLiquidAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtLiquidAssetsTotalFiscal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' The current-assets text box and the asset-total box further down are independent controls.
    ''' Showing matching figures in them depends on code that sets both.
    ''' </summary>
    Friend WithEvents txtAssetsCurrentTotal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button

    Friend WithEvents txtAssetsTotalAmountFiscal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button

    ''' <summary>
    ''' A TextBlock only displays text and cannot take keyboard input, unlike the TextBox declared
    ''' below it. Its content can still be changed from code through this field.
    ''' </summary>
    Friend WithEvents lblPaidCalledUpCapitalFiscal As System.Windows.Controls.TextBlock

    Friend WithEvents cmdBalansSpecificatieGestortEnOpgevraagdKapitaal As System.Windows.Controls.Button

    Friend WithEvents txtPaidCalledUpCapitalFiscal As System.Windows.Controls.TextBox

    Friend WithEvents lblEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock

    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox

    Friend WithEvents txtSharePremiumFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox

    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieAndereWettelijkeReserves As System.Windows.Controls.Button

    Friend WithEvents txtOtherLegalReserves As System.Windows.Controls.TextBox

    Friend WithEvents txtLegalStatutoryReserves As System.Windows.Controls.TextBox

    Friend WithEvents txtReinvestmentReserveFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherFiscalReserves As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherReserves As System.Windows.Controls.TextBox

    Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button

    ''' <summary>
    ''' The equity total comes after the result-for-the-year controls in this declaration order.
    ''' That order does not affect how or when any values are filled in.
    ''' </summary>
    Friend WithEvents txtEquityTotal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As System.Windows.Controls.Button

    Friend WithEvents txtAnnuityReserveFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtPensionProvisionFiscal As System.Windows.Controls.TextBox

    Friend WithEvents txtStandingRightProvision As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Visual Basic resolves references to this field by its identifier as written here, ignoring
    ''' case. Any code that names it must use this exact spelling.
    ''' </summary>
    Friend WithEvents txtOtherOperationalProvisons As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherNotOperationalProvisions As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherProvisions As System.Windows.Controls.TextBox

    Friend WithEvents txtProvisionsTotalFiscal As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button

    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button

    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAP As System.Windows.Controls.Button

    Friend WithEvents txtLongTermPayablesShareholdersParticipants As System.Windows.Controls.TextBox

    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenDB As System.Windows.Controls.Button

    ''' <summary>
    ''' This is the last field declared in this part. Like all the others, it is a Friend reference
    ''' to a control and stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents txtLongTermPayablesParticipatingInterestsAffiliatedCompanies As System.Windows.Controls.TextBox
End Class
End Namespace
