' Holds the control fields for the balance-sheet part of the credit report window: text boxes for
' asset amounts and buttons placed beside them, listed in balance-sheet order from tangible fixed
' assets through financial fixed assets to inventories, construction contracts and receivables.
' Each field is declared Friend WithEvents, so methods in any part of this partial class can react
' to its events through Handles clauses. Every field stays Nothing until a control is assigned to
' it, and events only reach those handlers after that assignment.
#Region "Imports"

Imports System.Windows.Controls

#End Region

Namespace FenriRaKrediet

Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves its Handles-clause handlers from the old
    ''' instance to the new one, so these fields should be reassigned only on purpose.
    ''' </summary>
    Friend WithEvents txtAircraftsBalanceSheetValue As TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As Button
    Friend WithEvents txtShipsBalanceSheetValue As TextBox
    Friend WithEvents txtMachinery As TextBox
    Friend WithEvents txtTangibleAssetsOther As TextBox
    Friend WithEvents txtFixturesAndFittings As TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As TextBox
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As Button
    Friend WithEvents txtConstructionInProgressPrepaymentsPropertyPlantEquipment As TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As TextBox
    Friend WithEvents txtOtherTangibleFixedAssets As TextBox
    ''' <summary>
    ''' The component lines come before this text box, which carries the tangible fixed assets total
    ''' named after property, plant and equipment.
    ''' </summary>
    Friend WithEvents txtPropertyPlantEquipment As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As Button
    Friend WithEvents cmdBalansNaarToelichtingFva As Button
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen1 As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As Button
    ''' <summary>
    ''' Non-current receivables are split by counterparty: shareholders or participating interests,
    ''' group companies and other related parties. Each has its own button paired with its text box.
    ''' </summary>
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtReceivablesGroupCompaniesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieDeelnemingen As Button
    Friend WithEvents txtInvestmentsGroupCompanies As TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As Button
    Friend WithEvents txtSecuritiesOtherNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As Button
    Friend WithEvents txtOtherFinancialFixedAssets As TextBox
    ''' <summary>
    ''' The financial fixed assets total follows its components, and the next field holds the total
    ''' for all non-current assets.
    ''' </summary>
    Friend WithEvents txtFinancialAssets As TextBox
    Friend WithEvents txtAssetsNonCurrent As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As Button
    ''' <summary>
    ''' The current assets section begins here with inventories: work in progress, raw materials and
    ''' consumables, finished and trade goods, prepayments, and then the inventories total.
    ''' </summary>
    Friend WithEvents txtWorkInProgress As TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As TextBox
    Friend WithEvents txtPrepaymentsInventories As TextBox
    Friend WithEvents txtInventories As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As Button
    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As Button
    ''' <summary>
    ''' Construction contracts get one amount field alongside their own pair of navigation buttons.
    ''' </summary>
    Friend WithEvents txtConstructionContractsAssets As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As Button
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As Button
    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As Button
    Friend WithEvents txtTradeReceivables As TextBox
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen2 As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtReceivablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesCurrent As TextBox
    ''' <summary>
    ''' These three text boxes hold the short-term part of long-term receivables, one for each
    ''' counterparty group used above.
    ''' </summary>
    Friend WithEvents txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermReceivablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents txtTaxReceivables As TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As Button
    Friend WithEvents txtAccruedIncome As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As Button
    Friend WithEvents txtOtherReceivables As TextBox
    ''' <summary>
    ''' The receivables total follows all its component fields.
    ''' </summary>
    Friend WithEvents txtReceivables As TextBox
    ''' <summary>
    ''' This button is the last field declared here and comes after the receivables total.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As Button
End Class

End Namespace
