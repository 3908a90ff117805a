Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2014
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
        
        Private columnInvestmentProperty As Global.System.Data.DataColumn
        
        Private columnAircraftsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnShipsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnMachinery As Global.System.Data.DataColumn
        
        Private columnTangibleAssetsOther As Global.System.Data.DataColumn
        
        Private columnFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnCarsAndOtherTransportMeans As Global.System.Data.DataColumn
        
        Private columnConstructionInProgressPrepaymentsPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnAssetsNotUsedInOperations As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnInvestmentsGroupCompanies As Global.System.Data.DataColumn
        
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
        
        Private columnBankCredits As Global.System.Data.DataColumn
        
        Private columnBalanceGBankAccounts As Global.System.Data.DataColumn
        
        Private columnLiquidAssetsOther As Global.System.Data.DataColumn
        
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
        
        Private columnFiscalReservesOther As Global.System.Data.DataColumn
        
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
        
        Private columnAccrualsCurrent As Global.System.Data.DataColumn
        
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
            Me.columnGoodwill = MyBase.Columns("Goodwill")
            Me.columnCostsIncorporationShareIssue = MyBase.Columns("CostsIncorporationShareIssue")
            Me.columnResearchAndDevelopmentCosts = MyBase.Columns("ResearchAndDevelopmentCosts")
            Me.columnPatentsTrademarksOtherRights = MyBase.Columns("PatentsTrademarksOtherRights")
            Me.columnPrepaymentsIntangibleAssets = MyBase.Columns("PrepaymentsIntangibleAssets")
            Me.columnIntangibleFixedAssetsOther = MyBase.Columns("IntangibleFixedAssetsOther")
            Me.columnIntangibleAssets = MyBase.Columns("IntangibleAssets")
            Me.columnBuildings = MyBase.Columns("Buildings")
            Me.columnLand = MyBase.Columns("Land")
            Me.columnLandAndBuildings = MyBase.Columns("LandAndBuildings")
            Me.columnLesseesInvestments = MyBase.Columns("LesseesInvestments")
            Me.columnInvestmentProperty = MyBase.Columns("InvestmentProperty")
            Me.columnAircraftsBalanceSheetValue = MyBase.Columns("AircraftsBalanceSheetValue")
            Me.columnShipsBalanceSheetValue = MyBase.Columns("ShipsBalanceSheetValue")
            Me.columnMachinery = MyBase.Columns("Machinery")
            Me.columnTangibleAssetsOther = MyBase.Columns("TangibleAssetsOther")
            Me.columnFixturesAndFittings = MyBase.Columns("FixturesAndFittings")
            Me.columnCarsAndOtherTransportMeans = MyBase.Columns("CarsAndOtherTransportMeans")
            Me.columnConstructionInProgressPrepaymentsPropertyPlantEquipment = MyBase.Columns("ConstructionInProgressPrepaymentsPropertyPlantEquipment")
            Me.columnAssetsNotUsedInOperations = MyBase.Columns("AssetsNotUsedInOperations")
            Me.columnPropertyPlantEquipment = MyBase.Columns("PropertyPlantEquipment")
            Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsNoncurrent")
            Me.columnReceivablesGroupCompaniesNonCurrent = MyBase.Columns("ReceivablesGroupCompaniesNoncurrent")
            Me.columnReceivablesOtherRelatedPartiesNonCurrent = MyBase.Columns("ReceivablesOtherRelatedPartiesNoncurrent")
            Me.columnInvestmentsGroupCompanies = MyBase.Columns("InvestmentsGroupCompanies")
            Me.columnInvestmentsOtherRelatedParties = MyBase.Columns("InvestmentsOtherRelatedParties")
            Me.columnInvestmentsOther = MyBase.Columns("InvestmentsOther")
            Me.columnSecuritiesOtherNonCurrent = MyBase.Columns("SecuritiesOtherNoncurrent")
            Me.columnFinancialFixedAssetsOther = MyBase.Columns("FinancialFixedAssetsOther")
            Me.columnFinancialAssets = MyBase.Columns("FinancialAssets")
            Me.columnAssetsNonCurrent = MyBase.Columns("AssetsNoncurrent")
            Me.columnReceivablesShareholdersParticipatingInterestsCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsCurrent")
            Me.columnTradeReceivables = MyBase.Columns("TradeReceivables")
            Me.columnReceivablesGroupCompaniesCurrent = MyBase.Columns("ReceivablesGroupCompaniesCurrent")
            Me.columnReceivablesOtherRelatedPartiesCurrent = MyBase.Columns("ReceivablesOtherRelatedPartiesCurrent")
            Me.columnReceivablesOtherCurrent = MyBase.Columns("ReceivablesOtherCurrent")
            Me.columnDeferredTaxAssetsCurrent = MyBase.Columns("DeferredTaxAssetsCurrent")
            Me.columnCalledUpShareCapital = MyBase.Columns("CalledUpShareCapital")
            Me.columnPensionReceivables = MyBase.Columns("PensionReceivables")
            Me.columnTaxReceivables = MyBase.Columns("TaxReceivables")
            Me.columnCurrentAccountManagingSupervisoryDirectors = MyBase.Columns("CurrentAccountManagingSupervisoryDirectors")
            Me.columnAccruedIncome = MyBase.Columns("AccruedIncome")
            Me.columnReceivables = MyBase.Columns("Receivables")
            Me.columnWorkInProgress = MyBase.Columns("WorkInProgress")
            Me.columnInventoryRawMaterialsConsumables = MyBase.Columns("InventoryRawMaterialsConsumables")
            Me.columnInventoryFinishedTradeGoods = MyBase.Columns("InventoryFinishedTradeGoods")
            Me.columnPrepaymentsInventories = MyBase.Columns("PrepaymentsInventories")
            Me.columnInventories = MyBase.Columns("Inventories")
            Me.columnConstructionContractsAssets = MyBase.Columns("ConstructionContractsAssets")
            Me.columnSecurities = MyBase.Columns("Securities")
            Me.columnBankCredits = MyBase.Columns("BankCredits")
            Me.columnBalanceGBankAccounts = MyBase.Columns("BalanceGBankAccounts")
            Me.columnLiquidAssetsOther = MyBase.Columns("LiquidAssetsOther")
            Me.columnCashAndCashEquivalents = MyBase.Columns("CashAndCashEquivalents")
            Me.columnAssetsCurrent = MyBase.Columns("AssetsCurrent")
            Me.columnAssets = MyBase.Columns("Assets")
            Me.columnShareCapital = MyBase.Columns("ShareCapital")
            Me.columnEquityBusinessNaturalPersons = MyBase.Columns("EquityBusinessNaturalPersons")
            Me.columnSharePremium = MyBase.Columns("SharePremium")
            Me.columnRevaluationReserve = MyBase.Columns("RevaluationReserve")
            Me.columnStatutoryReserves = MyBase.Columns("StatutoryReserves")
            Me.columnLegalReserves = MyBase.Columns("LegalReserves")
            Me.columnReinvestmentReserve = MyBase.Columns("ReinvestmentReserve")
            Me.columnFiscalReservesOther = MyBase.Columns("FiscalReservesOther")
            Me.columnReservesOther = MyBase.Columns("ReservesOther")
            Me.columnRetainedEarnings = MyBase.Columns("RetainedEarnings")
            Me.columnResultForTheYear = MyBase.Columns("ResultForTheYear")
            Me.columnEquity = MyBase.Columns("Equity")
            Me.columnNonControllingInterest = MyBase.Columns("NoncontrollingInterest")
            Me.columnEquityGroup = MyBase.Columns("EquityGroup")
            Me.columnProvisionPensionObligations = MyBase.Columns("ProvisionPensionObligations")
            Me.columnProvisionTaxLiabilities = MyBase.Columns("ProvisionTaxLiabilities")
            Me.columnProvisionsOther = MyBase.Columns("ProvisionsOther")
            Me.columnProvisions = MyBase.Columns("Provisions")
            Me.columnConstructionContractsLiabilities = MyBase.Columns("ConstructionContractsLiabilities")
            Me.columnTradePayablesCurrent = MyBase.Columns("TradePayablesCurrent")
            Me.columnSubordinatedLoansCurrent = MyBase.Columns("SubordinatedLoansCurrent")
            Me.columnPayablesShareholdersParticipatingInterestsCurrent = MyBase.Columns("PayablesShareholdersParticipatingInterestsCurrent")
            Me.columnPayablesGroupCompaniesCurrent = MyBase.Columns("PayablesGroupCompaniesCurrent")
            Me.columnPayablesOtherRelatedPartiesCurrent = MyBase.Columns("PayablesOtherRelatedPartiesCurrent")
            Me.columnPayablesCreditInstitutionsCurrent = MyBase.Columns("PayablesCreditInstitutionsCurrent")
            Me.columnPensionPayablesCurrent = MyBase.Columns("PensionPayablesCurrent")
            Me.columnTaxesSocialSecurityContributionsPayableCurrent = MyBase.Columns("TaxesSocialSecurityContributionsPayableCurrent")
            Me.columnReceivedAdvancePaymentsWorkInProgress = MyBase.Columns("ReceivedAdvancePaymentsWorkInProgress")
            Me.columnDividendsPayables = MyBase.Columns("DividendsPayables")
            Me.columnAccrualsCurrent = MyBase.Columns("AccrualsCurrent")
            Me.columnPayablesOtherCurrent = MyBase.Columns("PayablesOtherCurrent")
            Me.columnLiabilitiesCurrent = MyBase.Columns("LiabilitiesCurrent")
            Me.columnSubordinatedLoansNonCurrent = MyBase.Columns("SubordinatedLoansNoncurrent")
            Me.columnPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("PayablesShareholdersParticipatingInterestsNoncurrent")
            Me.columnPayablesGroupCompaniesNonCurrent = MyBase.Columns("PayablesGroupCompaniesNoncurrent")
            Me.columnPayablesOtherRelatedPartiesNonCurrent = MyBase.Columns("PayablesOtherRelatedPartiesNoncurrent")
            Me.columnPayablesOtherNoncurrent = MyBase.Columns("PayablesOtherNoncurrent")
            Me.columnPayablesCreditInstitutionsNonCurrent = MyBase.Columns("PayablesCreditInstitutionsNoncurrent")
            Me.columnPensionPayablesNonCurrent = MyBase.Columns("PensionPayablesNoncurrent")
            Me.columnTaxesSocialSecurityContributionsPayableNonCurrent = MyBase.Columns("TaxesSocialSecurityContributionsPayableNoncurrent")
            Me.columnLiabilitiesNonCurrent = MyBase.Columns("LiabilitiesNoncurrent")
            Me.columnEquityAndLiabilities = MyBase.Columns("EquityAndLiabilities")
        End Sub
        
    End Class
    
End Class
End Namespace
