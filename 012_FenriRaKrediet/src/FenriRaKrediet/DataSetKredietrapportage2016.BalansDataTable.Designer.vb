Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansRow)
        
        Private columnGoodwill As Global.System.Data.DataColumn
        
        Private columnCostsIncorporationShareIssue As Global.System.Data.DataColumn
        
        Private columnResearchAndDevelopmentCosts As Global.System.Data.DataColumn
        
        Private columnPatentsTrademarksOtherRights As Global.System.Data.DataColumn
        
        Private columnPrepaymentsIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnIntangibleFixedAssetsOther As Global.System.Data.DataColumn
        
        Private columnIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnBuildings As Global.System.Data.DataColumn
        
        Private columnLand As Global.System.Data.DataColumn
        
        Private columnLandAndBuildings As Global.System.Data.DataColumn
        
        Private columnLesseesInvestments As Global.System.Data.DataColumn
        
        Private columnInvestmentProperties As Global.System.Data.DataColumn
        
        Private columnAircraftsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnShipsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnMachinery As Global.System.Data.DataColumn
        
        Private columnTangibleAssetsOther As Global.System.Data.DataColumn
        
        Private columnFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnCarsAndOtherTransportMeans As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnAssetsNotUsedInOperations As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesFromGroupCompaniesNoncurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnInvestmentsInParticipatingInterestsInGroupCompanies As Global.System.Data.DataColumn
        
        Private columnInvestmentsOtherRelatedParties As Global.System.Data.DataColumn
        
        Private columnInvestmentsOther As Global.System.Data.DataColumn
        
        Private columnSecuritiesOtherNonCurrent As Global.System.Data.DataColumn
        
        Private columnFinancialFixedAssetsOther As Global.System.Data.DataColumn
        
        Private columnFinancialAssets As Global.System.Data.DataColumn
        
        Private columnAssetsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnTradeReceivables As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherRelatedPartiesCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherCurrent As Global.System.Data.DataColumn
        
        Private columnDeferredTaxAssetsCurrent As Global.System.Data.DataColumn
        
        Private columnCalledUpShareCapital As Global.System.Data.DataColumn
        
        Private columnPensionReceivables As Global.System.Data.DataColumn
        
        Private columnTaxReceivables As Global.System.Data.DataColumn
        
        Private columnCurrentAccountManagingSupervisoryDirectors As Global.System.Data.DataColumn
        
        Private columnAccruedIncome As Global.System.Data.DataColumn
        
        Private columnReceivables As Global.System.Data.DataColumn
        
        Private columnWorkInProgress As Global.System.Data.DataColumn
        
        Private columnInventoryRawMaterialsConsumables As Global.System.Data.DataColumn
        
        Private columnInventoryFinishedTradeGoods As Global.System.Data.DataColumn
        
        Private columnPrepaymentsInventories As Global.System.Data.DataColumn
        
        Private columnInventories As Global.System.Data.DataColumn
        
        Private columnConstructionContractsAssets As Global.System.Data.DataColumn
        
        Private columnSecurities As Global.System.Data.DataColumn
        
        Private columnCashInHand As Global.System.Data.DataColumn
        
        Private columnCreditBalancesOnBankAccounts As Global.System.Data.DataColumn
        
        Private columnBillsExchangeCheques As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalents As Global.System.Data.DataColumn
        
        Private columnAssetsCurrent As Global.System.Data.DataColumn
        
        Private columnAssets As Global.System.Data.DataColumn
        
        Private columnShareCapital As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPersons As Global.System.Data.DataColumn
        
        Private columnSharePremium As Global.System.Data.DataColumn
        
        Private columnRevaluationReserve As Global.System.Data.DataColumn
        
        Private columnStatutoryReserves As Global.System.Data.DataColumn
        
        Private columnLegalReserves As Global.System.Data.DataColumn
        
        Private columnReinvestmentReserve As Global.System.Data.DataColumn
        
        Private columnReservesOther As Global.System.Data.DataColumn
        
        Private columnRetainedEarnings As Global.System.Data.DataColumn
        
        Private columnResultForTheYear As Global.System.Data.DataColumn
        
        Private columnEquity As Global.System.Data.DataColumn
        
        Private columnNonControllingInterest As Global.System.Data.DataColumn
        
        Private columnEquityGroup As Global.System.Data.DataColumn
        
        Private columnProvisionPensionObligations As Global.System.Data.DataColumn
        
        Private columnProvisionTaxLiabilities As Global.System.Data.DataColumn
        
        Private columnProvisionsOther As Global.System.Data.DataColumn
        
        Private columnProvisions As Global.System.Data.DataColumn
        
        Private columnConstructionContractsLiabilities As Global.System.Data.DataColumn
        
        Private columnTradePayablesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesOtherRelatedPartiesCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesCreditInstitutionsCurrent As Global.System.Data.DataColumn
        
        Private columnPensionPayablesCurrent As Global.System.Data.DataColumn
        
        Private columnTaxesSocialSecurityContributionsPayableCurrent As Global.System.Data.DataColumn
        
        Private columnReceivedAdvancePaymentsWorkInProgress As Global.System.Data.DataColumn
        
        Private columnDividendsPayables As Global.System.Data.DataColumn
        
        Private columnAccrualsAndDeferredIncomeCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesOtherCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesOtherNoncurrent As Global.System.Data.DataColumn
        
        Private columnPayablesCreditInstitutionsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPensionPayablesNonCurrent As Global.System.Data.DataColumn
        
        Private columnTaxesSocialSecurityContributionsPayableNonCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilities As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGoodwill = Me.Columns("Goodwill")
            Me.columnCostsIncorporationShareIssue = Me.Columns("CostsIncorporationShareIssue")
            Me.columnResearchAndDevelopmentCosts = Me.Columns("ResearchAndDevelopmentCosts")
            Me.columnPatentsTrademarksOtherRights = Me.Columns("PatentsTrademarksOtherRights")
            Me.columnPrepaymentsIntangibleAssets = Me.Columns("PrepaymentsIntangibleAssets")
            Me.columnIntangibleFixedAssetsOther = Me.Columns("IntangibleFixedAssetsOther")
            Me.columnIntangibleAssets = Me.Columns("IntangibleAssets")
            Me.columnBuildings = Me.Columns("Buildings")
            Me.columnLand = Me.Columns("Land")
            Me.columnLandAndBuildings = Me.Columns("LandAndBuildings")
            Me.columnLesseesInvestments = Me.Columns("LesseesInvestments")
            Me.columnInvestmentProperties = Me.Columns("InvestmentProperties")
            Me.columnAircraftsBalanceSheetValue = Me.Columns("AircraftsBalanceSheetValue")
            Me.columnShipsBalanceSheetValue = Me.Columns("ShipsBalanceSheetValue")
            Me.columnMachinery = Me.Columns("Machinery")
            Me.columnTangibleAssetsOther = Me.Columns("TangibleAssetsOther")
            Me.columnFixturesAndFittings = Me.Columns("FixturesAndFittings")
            Me.columnCarsAndOtherTransportMeans = Me.Columns("CarsAndOtherTransportMeans")
            Me.columnPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment = Me.Columns("PropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment")
            Me.columnAssetsNotUsedInOperations = Me.Columns("AssetsNotUsedInOperations")
            Me.columnPropertyPlantEquipment = Me.Columns("PropertyPlantEquipment")
            Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent = Me.Columns("ReceivablesShareholdersParticipatingInterestsNoncurrent")
            Me.columnReceivablesFromGroupCompaniesNoncurrent = Me.Columns("ReceivablesFromGroupCompaniesNoncurrent")
            Me.columnReceivablesOtherRelatedPartiesNonCurrent = Me.Columns("ReceivablesOtherRelatedPartiesNoncurrent")
            Me.columnInvestmentsInParticipatingInterestsInGroupCompanies = Me.Columns("InvestmentsInParticipatingInterestsInGroupCompanies")
            Me.columnInvestmentsOtherRelatedParties = Me.Columns("InvestmentsOtherRelatedParties")
            Me.columnInvestmentsOther = Me.Columns("InvestmentsOther")
            Me.columnSecuritiesOtherNonCurrent = Me.Columns("SecuritiesOtherNoncurrent")
            Me.columnFinancialFixedAssetsOther = Me.Columns("FinancialFixedAssetsOther")
            Me.columnFinancialAssets = Me.Columns("FinancialAssets")
            Me.columnAssetsNonCurrent = Me.Columns("AssetsNoncurrent")
            Me.columnReceivablesShareholdersParticipatingInterestsCurrent = Me.Columns("ReceivablesShareholdersParticipatingInterestsCurrent")
            Me.columnTradeReceivables = Me.Columns("TradeReceivables")
            Me.columnReceivablesGroupCompaniesCurrent = Me.Columns("ReceivablesGroupCompaniesCurrent")
            Me.columnReceivablesOtherRelatedPartiesCurrent = Me.Columns("ReceivablesOtherRelatedPartiesCurrent")
            Me.columnReceivablesOtherCurrent = Me.Columns("ReceivablesOtherCurrent")
            Me.columnDeferredTaxAssetsCurrent = Me.Columns("DeferredTaxAssetsCurrent")
            Me.columnCalledUpShareCapital = Me.Columns("CalledUpShareCapital")
            Me.columnPensionReceivables = Me.Columns("PensionReceivables")
            Me.columnTaxReceivables = Me.Columns("TaxReceivables")
            Me.columnCurrentAccountManagingSupervisoryDirectors = Me.Columns("CurrentAccountManagingSupervisoryDirectors")
            Me.columnAccruedIncome = Me.Columns("AccruedIncome")
            Me.columnReceivables = Me.Columns("Receivables")
            Me.columnWorkInProgress = Me.Columns("WorkInProgress")
            Me.columnInventoryRawMaterialsConsumables = Me.Columns("InventoryRawMaterialsConsumables")
            Me.columnInventoryFinishedTradeGoods = Me.Columns("InventoryFinishedTradeGoods")
            Me.columnPrepaymentsInventories = Me.Columns("PrepaymentsInventories")
            Me.columnInventories = Me.Columns("Inventories")
            Me.columnConstructionContractsAssets = Me.Columns("ConstructionContractsAssets")
            Me.columnSecurities = Me.Columns("Securities")
            Me.columnCashInHand = Me.Columns("CashInHand")
            Me.columnCreditBalancesOnBankAccounts = Me.Columns("CreditBalancesOnBankAccounts")
            Me.columnBillsExchangeCheques = Me.Columns("BillsExchangeCheques")
            Me.columnCashAndCashEquivalents = Me.Columns("CashAndCashEquivalents")
            Me.columnAssetsCurrent = Me.Columns("AssetsCurrent")
            Me.columnAssets = Me.Columns("Assets")
            Me.columnShareCapital = Me.Columns("ShareCapital")
            Me.columnEquityBusinessNaturalPersons = Me.Columns("EquityBusinessNaturalPersons")
            Me.columnSharePremium = Me.Columns("SharePremium")
            Me.columnRevaluationReserve = Me.Columns("RevaluationReserve")
            Me.columnStatutoryReserves = Me.Columns("StatutoryReserves")
            Me.columnLegalReserves = Me.Columns("LegalReserves")
            Me.columnReinvestmentReserve = Me.Columns("ReinvestmentReserve")
            Me.columnReservesOther = Me.Columns("ReservesOther")
            Me.columnRetainedEarnings = Me.Columns("RetainedEarnings")
            Me.columnResultForTheYear = Me.Columns("ResultForTheYear")
            Me.columnEquity = Me.Columns("Equity")
            Me.columnNonControllingInterest = Me.Columns("NoncontrollingInterest")
            Me.columnEquityGroup = Me.Columns("EquityGroup")
            Me.columnProvisionPensionObligations = Me.Columns("ProvisionPensionObligations")
            Me.columnProvisionTaxLiabilities = Me.Columns("ProvisionTaxLiabilities")
            Me.columnProvisionsOther = Me.Columns("ProvisionsOther")
            Me.columnProvisions = Me.Columns("Provisions")
            Me.columnConstructionContractsLiabilities = Me.Columns("ConstructionContractsLiabilities")
            Me.columnTradePayablesCurrent = Me.Columns("TradePayablesCurrent")
            Me.columnSubordinatedLoansCurrent = Me.Columns("SubordinatedLoansCurrent")
            Me.columnPayablesShareholdersParticipatingInterestsCurrent = Me.Columns("PayablesShareholdersParticipatingInterestsCurrent")
            Me.columnPayablesGroupCompaniesCurrent = Me.Columns("PayablesGroupCompaniesCurrent")
            Me.columnPayablesOtherRelatedPartiesCurrent = Me.Columns("PayablesOtherRelatedPartiesCurrent")
            Me.columnPayablesCreditInstitutionsCurrent = Me.Columns("PayablesCreditInstitutionsCurrent")
            Me.columnPensionPayablesCurrent = Me.Columns("PensionPayablesCurrent")
            Me.columnTaxesSocialSecurityContributionsPayableCurrent = Me.Columns("TaxesSocialSecurityContributionsPayableCurrent")
            Me.columnReceivedAdvancePaymentsWorkInProgress = Me.Columns("ReceivedAdvancePaymentsWorkInProgress")
            Me.columnDividendsPayables = Me.Columns("DividendsPayables")
            Me.columnAccrualsAndDeferredIncomeCurrent = Me.Columns("AccrualsAndDeferredIncomeCurrent")
            Me.columnPayablesOtherCurrent = Me.Columns("PayablesOtherCurrent")
            Me.columnLiabilitiesCurrent = Me.Columns("LiabilitiesCurrent")
            Me.columnSubordinatedLoansNonCurrent = Me.Columns("SubordinatedLoansNoncurrent")
            Me.columnPayablesShareholdersParticipatingInterestsNonCurrent = Me.Columns("PayablesShareholdersParticipatingInterestsNoncurrent")
            Me.columnPayablesGroupCompaniesNonCurrent = Me.Columns("PayablesGroupCompaniesNoncurrent")
            Me.columnPayablesOtherRelatedPartiesNonCurrent = Me.Columns("PayablesOtherRelatedPartiesNoncurrent")
            Me.columnPayablesOtherNoncurrent = Me.Columns("PayablesOtherNoncurrent")
            Me.columnPayablesCreditInstitutionsNonCurrent = Me.Columns("PayablesCreditInstitutionsNoncurrent")
            Me.columnPensionPayablesNonCurrent = Me.Columns("PensionPayablesNoncurrent")
            Me.columnTaxesSocialSecurityContributionsPayableNonCurrent = Me.Columns("TaxesSocialSecurityContributionsPayableNoncurrent")
            Me.columnLiabilitiesNonCurrent = Me.Columns("LiabilitiesNoncurrent")
            Me.columnEquityAndLiabilities = Me.Columns("EquityAndLiabilities")
        End Sub
        
    End Class
    
End Class
End Namespace
