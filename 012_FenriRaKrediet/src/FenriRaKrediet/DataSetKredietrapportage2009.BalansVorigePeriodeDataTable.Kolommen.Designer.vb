Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansVorigePeriodeRow)
        
        Private columnGoodwillFiscal As Global.System.Data.DataColumn
        
        Private columnCostsResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnConcessionsAndLicensesAndIntellectualPropertyFiscal As Global.System.Data.DataColumn
        
        Private columnIntangibleFixedAssetsPaidInAdvanceFiscal As Global.System.Data.DataColumn
        
        Private columnProductionRightsFiscal As Global.System.Data.DataColumn
        
        Private columnOtherIntangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnIntangibleFixedAssetsTotalFiscal As Global.System.Data.DataColumn
        
        Private columnBusinessPremises As Global.System.Data.DataColumn
        
        Private columnBusinessPremisesWithSoil As Global.System.Data.DataColumn
        
        Private columnSoil As Global.System.Data.DataColumn
        
        Private columnLesseesInvestments As Global.System.Data.DataColumn
        
        Private columnAircraftsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnShipsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnMachineryFiscal As Global.System.Data.DataColumn
        
        Private columnFixturesAndFittingsFiscal As Global.System.Data.DataColumn
        
        Private columnCarsAndOtherTransportMeansFiscal As Global.System.Data.DataColumn
        
        Private columnFixedBusinessAssetsInDevelopmentFiscal As Global.System.Data.DataColumn
        
        Private columnPrepaymentsTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnOtherTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnTotalTangibleFixedAssetsFiscal As Global.System.Data.DataColumn
        
        Private columnLongTermReceivablesFromShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnLongTermReceivablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnLongTermReceivablesPrivateLoans As Global.System.Data.DataColumn
        
        Private columnParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnInvestmentsListedOnStockMarket As Global.System.Data.DataColumn
        
        Private columnInvestmentsNotListedOnStockMarket As Global.System.Data.DataColumn
        
        Private columnOtherFinancialFixedAssets As Global.System.Data.DataColumn
        
        Private columnFinancialFixedAssetsTotalFiscal As Global.System.Data.DataColumn
        
        Private columnAssetsNonCurrentTotal As Global.System.Data.DataColumn
        
        Private columnShortTermReceivablesShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesNominal As Global.System.Data.DataColumn
        
        Private columnIntercompanyTradeReceivables As Global.System.Data.DataColumn
        
        Private columnProvisionsTradeReceivables As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesFiscal As Global.System.Data.DataColumn
        
        Private columnShortTermReceivablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnShortTermReceivablesPrivateLoans As Global.System.Data.DataColumn
        
        Private columnAccruedIncomeFiscal As Global.System.Data.DataColumn
        
        Private columnOtherReceivables As Global.System.Data.DataColumn
        
        Private columnTaxesReceivable As Global.System.Data.DataColumn
        
        Private columnPrepayments As Global.System.Data.DataColumn
        
        Private columnReceivablesTotalFiscal As Global.System.Data.DataColumn
        
        Private columnWorkInProgressFiscal As Global.System.Data.DataColumn
        
        Private columnDepositWorkInProgress As Global.System.Data.DataColumn
        
        Private columnRawAndAncillaryMaterialsFiscal As Global.System.Data.DataColumn
        
        Private columnFinishedProductsAndCommercialGoodsFiscal As Global.System.Data.DataColumn
        
        Private columnOtherInventories As Global.System.Data.DataColumn
        
        Private columnStockTotalFiscal As Global.System.Data.DataColumn
        
        Private columnSecuritiesFiscal As Global.System.Data.DataColumn
        
        Private columnBankCreditsFiscal As Global.System.Data.DataColumn
        
        Private columnBalanceGBankAccounts As Global.System.Data.DataColumn
        
        Private columnOtherLiquidAssets As Global.System.Data.DataColumn
        
        Private columnLiquidAssetsTotalFiscal As Global.System.Data.DataColumn
        
        Private columnAssetsCurrentTotal As Global.System.Data.DataColumn
        
        Private columnAssetsTotalAmountFiscal As Global.System.Data.DataColumn
        
        Private columnPaidCalledUpCapitalFiscal As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPersons As Global.System.Data.DataColumn
        
        Private columnSharePremiumFiscal As Global.System.Data.DataColumn
        
        Private columnRevaluationReserve As Global.System.Data.DataColumn
        
        Private columnLegalStatutoryReserves As Global.System.Data.DataColumn
        
        Private columnStatutoryReserves As Global.System.Data.DataColumn
        
        Private columnOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnReinvestmentReserveFiscal As Global.System.Data.DataColumn
        
        Private columnOtherFiscalReserves As Global.System.Data.DataColumn
        
        Private columnOtherReserves As Global.System.Data.DataColumn
        
        Private columnResultForTheYear As Global.System.Data.DataColumn
        
        Private columnEquityTotal As Global.System.Data.DataColumn
        
        Private columnAnnuityReserveFiscal As Global.System.Data.DataColumn
        
        Private columnPensionProvisionFiscal As Global.System.Data.DataColumn
        
        Private columnOtherOperationalProvisons As Global.System.Data.DataColumn
        
        Private columnOtherNotOperationalProvisions As Global.System.Data.DataColumn
        
        Private columnOtherProvisions As Global.System.Data.DataColumn
        
        Private columnStandingRightProvision As Global.System.Data.DataColumn
        
        Private columnProvisionsTotalFiscal As Global.System.Data.DataColumn
        
        Private columnTradePayablesFiscal As Global.System.Data.DataColumn
        
        Private columnShortTermPayablesShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnShortTermPayablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnShortTermPayablesCreditInstitutions As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesCreditInstitutions As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPayablesPrivateLoans As Global.System.Data.DataColumn
        
        Private columnPayablesValueAddedTax As Global.System.Data.DataColumn
        
        Private columnWageTaxAndSocialSecurityCosts As Global.System.Data.DataColumn
        
        Private columnTotalCorporationTaxThisYear As Global.System.Data.DataColumn
        
        Private columnEmployeeInsuranceContributions As Global.System.Data.DataColumn
        
        Private columnReceivedAdvancePaymentsWorkInProgress As Global.System.Data.DataColumn
        
        Private columnDividendsPayables As Global.System.Data.DataColumn
        
        Private columnOtherPayables As Global.System.Data.DataColumn
        
        Private columnAccrualsDeferredIncomeCurrent As Global.System.Data.DataColumn
        
        Private columnLongTermPayablesShareholdersParticipants As Global.System.Data.DataColumn
        
        Private columnLongTermPayablesParticipatingInterestsAffiliatedCompanies As Global.System.Data.DataColumn
        
        Private columnLongTermPayablesCreditInstitution As Global.System.Data.DataColumn
        
        Private columnLongTermPayablesPrivateLoans As Global.System.Data.DataColumn
        
        Private columnAccrualsDeferredIncomeNonCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesTotalFiscal As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtBalansVorigePeriodeRow( _
                    ByVal GoodwillFiscal As String,  _
                    ByVal CostsResearchAndDevelopment As String,  _
                    ByVal ConcessionsAndLicensesAndIntellectualPropertyFiscal As String,  _
                    ByVal IntangibleFixedAssetsPaidInAdvanceFiscal As String,  _
                    ByVal ProductionRightsFiscal As String,  _
                    ByVal OtherIntangibleFixedAssets As String,  _
                    ByVal IntangibleFixedAssetsTotalFiscal As String,  _
                    ByVal BusinessPremises As String,  _
                    ByVal BusinessPremisesWithSoil As String,  _
                    ByVal Soil As String,  _
                    ByVal LesseesInvestments As String,  _
                    ByVal AircraftsBalanceSheetValue As String,  _
                    ByVal ShipsBalanceSheetValue As String,  _
                    ByVal MachineryFiscal As String,  _
                    ByVal FixturesAndFittingsFiscal As String,  _
                    ByVal CarsAndOtherTransportMeansFiscal As String,  _
                    ByVal FixedBusinessAssetsInDevelopmentFiscal As String,  _
                    ByVal PrepaymentsTangibleFixedAssets As String,  _
                    ByVal OtherTangibleFixedAssets As String,  _
                    ByVal TotalTangibleFixedAssetsFiscal As String,  _
                    ByVal LongTermReceivablesFromShareholdersParticipants As String,  _
                    ByVal LongTermReceivablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal LongTermReceivablesPrivateLoans As String,  _
                    ByVal ParticipatingInterests As String,  _
                    ByVal InvestmentsListedOnStockMarket As String,  _
                    ByVal InvestmentsNotListedOnStockMarket As String,  _
                    ByVal OtherFinancialFixedAssets As String,  _
                    ByVal FinancialFixedAssetsTotalFiscal As String,  _
                    ByVal AssetsNonCurrentTotal As String,  _
                    ByVal ShortTermReceivablesShareholdersParticipants As String,  _
                    ByVal TradeReceivablesNominal As String,  _
                    ByVal IntercompanyTradeReceivables As String,  _
                    ByVal ProvisionsTradeReceivables As String,  _
                    ByVal TradeReceivablesFiscal As String,  _
                    ByVal ShortTermReceivablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal ShortTermPartLongTermReceivablesShareholdersParticipants As String,  _
                    ByVal ShortTermReceivablesPrivateLoans As String,  _
                    ByVal AccruedIncomeFiscal As String,  _
                    ByVal OtherReceivables As String,  _
                    ByVal TaxesReceivable As String,  _
                    ByVal Prepayments As String,  _
                    ByVal ReceivablesTotalFiscal As String,  _
                    ByVal WorkInProgressFiscal As String,  _
                    ByVal DepositWorkInProgress As String,  _
                    ByVal RawAndAncillaryMaterialsFiscal As String,  _
                    ByVal FinishedProductsAndCommercialGoodsFiscal As String,  _
                    ByVal OtherInventories As String,  _
                    ByVal StockTotalFiscal As String,  _
                    ByVal SecuritiesFiscal As String,  _
                    ByVal BankCreditsFiscal As String,  _
                    ByVal BalanceGBankAccounts As String,  _
                    ByVal OtherLiquidAssets As String,  _
                    ByVal LiquidAssetsTotalFiscal As String,  _
                    ByVal AssetsCurrentTotal As String,  _
                    ByVal AssetsTotalAmountFiscal As String,  _
                    ByVal PaidCalledUpCapitalFiscal As String,  _
                    ByVal EquityBusinessNaturalPersons As String,  _
                    ByVal SharePremiumFiscal As String,  _
                    ByVal RevaluationReserve As String,  _
                    ByVal LegalStatutoryReserves As String,  _
                    ByVal StatutoryReserves As String,  _
                    ByVal OtherLegalReserves As String,  _
                    ByVal ReinvestmentReserveFiscal As String,  _
                    ByVal OtherFiscalReserves As String,  _
                    ByVal OtherReserves As String,  _
                    ByVal ResultForTheYear As String,  _
                    ByVal EquityTotal As String,  _
                    ByVal AnnuityReserveFiscal As String,  _
                    ByVal PensionProvisionFiscal As String,  _
                    ByVal OtherOperationalProvisons As String,  _
                    ByVal OtherNotOperationalProvisions As String,  _
                    ByVal OtherProvisions As String,  _
                    ByVal StandingRightProvision As String,  _
                    ByVal ProvisionsTotalFiscal As String,  _
                    ByVal TradePayablesFiscal As String,  _
                    ByVal ShortTermPayablesShareholdersParticipants As String,  _
                    ByVal ShortTermPayablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal ShortTermPartLongTermPayablesShareholdersParticipants As String,  _
                    ByVal ShortTermPayablesCreditInstitutions As String,  _
                    ByVal ShortTermPartLongTermPayablesCreditInstitutions As String,  _
                    ByVal ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal ShortTermPayablesPrivateLoans As String,  _
                    ByVal PayablesValueAddedTax As String,  _
                    ByVal WageTaxAndSocialSecurityCosts As String,  _
                    ByVal TotalCorporationTaxThisYear As String,  _
                    ByVal EmployeeInsuranceContributions As String,  _
                    ByVal ReceivedAdvancePaymentsWorkInProgress As String,  _
                    ByVal DividendsPayables As String,  _
                    ByVal OtherPayables As String,  _
                    ByVal AccrualsDeferredIncomeCurrent As String,  _
                    ByVal LongTermPayablesShareholdersParticipants As String,  _
                    ByVal LongTermPayablesParticipatingInterestsAffiliatedCompanies As String,  _
                    ByVal LongTermPayablesCreditInstitution As String,  _
                    ByVal LongTermPayablesPrivateLoans As String,  _
                    ByVal AccrualsDeferredIncomeNonCurrent As String,  _
                    ByVal LiabilitiesTotalFiscal As String) As virtualPMdtBalansVorigePeriodeRow
            Dim rowvirtualPMdtBalansVorigePeriodeRow As virtualPMdtBalansVorigePeriodeRow = CType(Me.NewRow,virtualPMdtBalansVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {GoodwillFiscal, CostsResearchAndDevelopment, ConcessionsAndLicensesAndIntellectualPropertyFiscal, IntangibleFixedAssetsPaidInAdvanceFiscal, ProductionRightsFiscal, OtherIntangibleFixedAssets, IntangibleFixedAssetsTotalFiscal, BusinessPremises, BusinessPremisesWithSoil, Soil, LesseesInvestments, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, MachineryFiscal, FixturesAndFittingsFiscal, CarsAndOtherTransportMeansFiscal, FixedBusinessAssetsInDevelopmentFiscal, PrepaymentsTangibleFixedAssets, OtherTangibleFixedAssets, TotalTangibleFixedAssetsFiscal, LongTermReceivablesFromShareholdersParticipants, LongTermReceivablesParticipatingInterestsAffiliatedCompanies, LongTermReceivablesPrivateLoans, ParticipatingInterests, InvestmentsListedOnStockMarket, InvestmentsNotListedOnStockMarket, OtherFinancialFixedAssets, FinancialFixedAssetsTotalFiscal, AssetsNonCurrentTotal, ShortTermReceivablesShareholdersParticipants, TradeReceivablesNominal, IntercompanyTradeReceivables, ProvisionsTradeReceivables, TradeReceivablesFiscal, ShortTermReceivablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermReceivablesShareholdersParticipants, ShortTermReceivablesPrivateLoans, AccruedIncomeFiscal, OtherReceivables, TaxesReceivable, Prepayments, ReceivablesTotalFiscal, WorkInProgressFiscal, DepositWorkInProgress, RawAndAncillaryMaterialsFiscal, FinishedProductsAndCommercialGoodsFiscal, OtherInventories, StockTotalFiscal, SecuritiesFiscal, BankCreditsFiscal, BalanceGBankAccounts, OtherLiquidAssets, LiquidAssetsTotalFiscal, AssetsCurrentTotal, AssetsTotalAmountFiscal, PaidCalledUpCapitalFiscal, EquityBusinessNaturalPersons, SharePremiumFiscal, RevaluationReserve, LegalStatutoryReserves, StatutoryReserves, OtherLegalReserves, ReinvestmentReserveFiscal, OtherFiscalReserves, OtherReserves, ResultForTheYear, EquityTotal, AnnuityReserveFiscal, PensionProvisionFiscal, OtherOperationalProvisons, OtherNotOperationalProvisions, OtherProvisions, StandingRightProvision, ProvisionsTotalFiscal, TradePayablesFiscal, ShortTermPayablesShareholdersParticipants, ShortTermPayablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermPayablesShareholdersParticipants, ShortTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies, ShortTermPayablesPrivateLoans, PayablesValueAddedTax, WageTaxAndSocialSecurityCosts, TotalCorporationTaxThisYear, EmployeeInsuranceContributions, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, OtherPayables, AccrualsDeferredIncomeCurrent, LongTermPayablesShareholdersParticipants, LongTermPayablesParticipatingInterestsAffiliatedCompanies, LongTermPayablesCreditInstitution, LongTermPayablesPrivateLoans, AccrualsDeferredIncomeNonCurrent, LiabilitiesTotalFiscal}
            rowvirtualPMdtBalansVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtBalansVorigePeriodeRow)
            Return rowvirtualPMdtBalansVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtBalansVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtBalansVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtBalansVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGoodwillFiscal = MyBase.Columns("GoodwillFiscal")
            Me.columnCostsResearchAndDevelopment = MyBase.Columns("CostsResearchAndDevelopment")
            Me.columnConcessionsAndLicensesAndIntellectualPropertyFiscal = MyBase.Columns("ConcessionsAndLicensesAndIntellectualPropertyFiscal")
            Me.columnIntangibleFixedAssetsPaidInAdvanceFiscal = MyBase.Columns("IntangibleFixedAssetsPaidInAdvanceFiscal")
            Me.columnProductionRightsFiscal = MyBase.Columns("ProductionRightsFiscal")
            Me.columnOtherIntangibleFixedAssets = MyBase.Columns("OtherIntangibleFixedAssets")
            Me.columnIntangibleFixedAssetsTotalFiscal = MyBase.Columns("IntangibleFixedAssetsTotalFiscal")
            Me.columnBusinessPremises = MyBase.Columns("BusinessPremises")
            Me.columnBusinessPremisesWithSoil = MyBase.Columns("BusinessPremisesWithSoil")
            Me.columnSoil = MyBase.Columns("Soil")
            Me.columnLesseesInvestments = MyBase.Columns("LesseesInvestments")
            Me.columnAircraftsBalanceSheetValue = MyBase.Columns("AircraftsBalanceSheetValue")
            Me.columnShipsBalanceSheetValue = MyBase.Columns("ShipsBalanceSheetValue")
            Me.columnMachineryFiscal = MyBase.Columns("MachineryFiscal")
            Me.columnFixturesAndFittingsFiscal = MyBase.Columns("FixturesAndFittingsFiscal")
            Me.columnCarsAndOtherTransportMeansFiscal = MyBase.Columns("CarsAndOtherTransportMeansFiscal")
            Me.columnFixedBusinessAssetsInDevelopmentFiscal = MyBase.Columns("FixedBusinessAssetsInDevelopmentFiscal")
            Me.columnPrepaymentsTangibleFixedAssets = MyBase.Columns("PrepaymentsTangibleFixedAssets")
            Me.columnOtherTangibleFixedAssets = MyBase.Columns("OtherTangibleFixedAssets")
            Me.columnTotalTangibleFixedAssetsFiscal = MyBase.Columns("TotalTangibleFixedAssetsFiscal")
            Me.columnLongTermReceivablesFromShareholdersParticipants = MyBase.Columns("LongTermReceivablesFromShareholdersParticipants")
            Me.columnLongTermReceivablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("LongTermReceivablesParticipatingInterestsAffiliatedCompanies")
            Me.columnLongTermReceivablesPrivateLoans = MyBase.Columns("LongTermReceivablesPrivateLoans")
            Me.columnParticipatingInterests = MyBase.Columns("ParticipatingInterests")
            Me.columnInvestmentsListedOnStockMarket = MyBase.Columns("InvestmentsListedOnStockMarket")
            Me.columnInvestmentsNotListedOnStockMarket = MyBase.Columns("InvestmentsNotListedOnStockMarket")
            Me.columnOtherFinancialFixedAssets = MyBase.Columns("OtherFinancialFixedAssets")
            Me.columnFinancialFixedAssetsTotalFiscal = MyBase.Columns("FinancialFixedAssetsTotalFiscal")
            Me.columnAssetsNonCurrentTotal = MyBase.Columns("AssetsNonCurrentTotal")
            Me.columnShortTermReceivablesShareholdersParticipants = MyBase.Columns("ShortTermReceivablesShareholdersParticipants")
            Me.columnTradeReceivablesNominal = MyBase.Columns("TradeReceivablesNominal")
            Me.columnIntercompanyTradeReceivables = MyBase.Columns("IntercompanyTradeReceivables")
            Me.columnProvisionsTradeReceivables = MyBase.Columns("ProvisionsTradeReceivables")
            Me.columnTradeReceivablesFiscal = MyBase.Columns("TradeReceivablesFiscal")
            Me.columnShortTermReceivablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("ShortTermReceivablesParticipatingInterestsAffiliatedCompanies")
            Me.columnShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies")
            Me.columnShortTermPartLongTermReceivablesShareholdersParticipants = MyBase.Columns("ShortTermPartLongTermReceivablesShareholdersParticipants")
            Me.columnShortTermReceivablesPrivateLoans = MyBase.Columns("ShortTermReceivablesPrivateLoans")
            Me.columnAccruedIncomeFiscal = MyBase.Columns("AccruedIncomeFiscal")
            Me.columnOtherReceivables = MyBase.Columns("OtherReceivables")
            Me.columnTaxesReceivable = MyBase.Columns("TaxesReceivable")
            Me.columnPrepayments = MyBase.Columns("Prepayments")
            Me.columnReceivablesTotalFiscal = MyBase.Columns("ReceivablesTotalFiscal")
            Me.columnWorkInProgressFiscal = MyBase.Columns("WorkInProgressFiscal")
            Me.columnDepositWorkInProgress = MyBase.Columns("DepositWorkInProgress")
            Me.columnRawAndAncillaryMaterialsFiscal = MyBase.Columns("RawAndAncillaryMaterialsFiscal")
            Me.columnFinishedProductsAndCommercialGoodsFiscal = MyBase.Columns("FinishedProductsAndCommercialGoodsFiscal")
            Me.columnOtherInventories = MyBase.Columns("OtherInventories")
            Me.columnStockTotalFiscal = MyBase.Columns("StockTotalFiscal")
            Me.columnSecuritiesFiscal = MyBase.Columns("SecuritiesFiscal")
            Me.columnBankCreditsFiscal = MyBase.Columns("BankCreditsFiscal")
            Me.columnBalanceGBankAccounts = MyBase.Columns("BalanceGBankAccounts")
            Me.columnOtherLiquidAssets = MyBase.Columns("OtherLiquidAssets")
            Me.columnLiquidAssetsTotalFiscal = MyBase.Columns("LiquidAssetsTotalFiscal")
            Me.columnAssetsCurrentTotal = MyBase.Columns("AssetsCurrentTotal")
            Me.columnAssetsTotalAmountFiscal = MyBase.Columns("AssetsTotalAmountFiscal")
            Me.columnPaidCalledUpCapitalFiscal = MyBase.Columns("PaidCalledUpCapitalFiscal")
            Me.columnEquityBusinessNaturalPersons = MyBase.Columns("EquityBusinessNaturalPersons")
            Me.columnSharePremiumFiscal = MyBase.Columns("SharePremiumFiscal")
            Me.columnRevaluationReserve = MyBase.Columns("RevaluationReserve")
            Me.columnLegalStatutoryReserves = MyBase.Columns("LegalStatutoryReserves")
            Me.columnStatutoryReserves = MyBase.Columns("StatutoryReserves")
            Me.columnOtherLegalReserves = MyBase.Columns("OtherLegalReserves")
            Me.columnReinvestmentReserveFiscal = MyBase.Columns("ReinvestmentReserveFiscal")
            Me.columnOtherFiscalReserves = MyBase.Columns("OtherFiscalReserves")
            Me.columnOtherReserves = MyBase.Columns("OtherReserves")
            Me.columnResultForTheYear = MyBase.Columns("ResultForTheYear")
            Me.columnEquityTotal = MyBase.Columns("EquityTotal")
            Me.columnAnnuityReserveFiscal = MyBase.Columns("AnnuityReserveFiscal")
            Me.columnPensionProvisionFiscal = MyBase.Columns("PensionProvisionFiscal")
            Me.columnOtherOperationalProvisons = MyBase.Columns("OtherOperationalProvisons")
            Me.columnOtherNotOperationalProvisions = MyBase.Columns("OtherNotOperationalProvisions")
            Me.columnOtherProvisions = MyBase.Columns("OtherProvisions")
            Me.columnStandingRightProvision = MyBase.Columns("StandingRightProvision")
            Me.columnProvisionsTotalFiscal = MyBase.Columns("ProvisionsTotalFiscal")
            Me.columnTradePayablesFiscal = MyBase.Columns("TradePayablesFiscal")
            Me.columnShortTermPayablesShareholdersParticipants = MyBase.Columns("ShortTermPayablesShareholdersParticipants")
            Me.columnShortTermPayablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("ShortTermPayablesParticipatingInterestsAffiliatedCompanies")
            Me.columnShortTermPartLongTermPayablesShareholdersParticipants = MyBase.Columns("ShortTermPartLongTermPayablesShareholdersParticipants")
            Me.columnShortTermPayablesCreditInstitutions = MyBase.Columns("ShortTermPayablesCreditInstitutions")
            Me.columnShortTermPartLongTermPayablesCreditInstitutions = MyBase.Columns("ShortTermPartLongTermPayablesCreditInstitutions")
            Me.columnShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies")
            Me.columnShortTermPayablesPrivateLoans = MyBase.Columns("ShortTermPayablesPrivateLoans")
            Me.columnPayablesValueAddedTax = MyBase.Columns("PayablesValueAddedTax")
            Me.columnWageTaxAndSocialSecurityCosts = MyBase.Columns("WageTaxAndSocialSecurityCosts")
            Me.columnTotalCorporationTaxThisYear = MyBase.Columns("TotalCorporationTaxThisYear")
            Me.columnEmployeeInsuranceContributions = MyBase.Columns("EmployeeInsuranceContributions")
            Me.columnReceivedAdvancePaymentsWorkInProgress = MyBase.Columns("ReceivedAdvancePaymentsWorkInProgress")
            Me.columnDividendsPayables = MyBase.Columns("DividendsPayables")
            Me.columnOtherPayables = MyBase.Columns("OtherPayables")
            Me.columnAccrualsDeferredIncomeCurrent = MyBase.Columns("AccrualsDeferredIncomeCurrent")
            Me.columnLongTermPayablesShareholdersParticipants = MyBase.Columns("LongTermPayablesShareholdersParticipants")
            Me.columnLongTermPayablesParticipatingInterestsAffiliatedCompanies = MyBase.Columns("LongTermPayablesParticipatingInterestsAffiliatedCompanies")
            Me.columnLongTermPayablesCreditInstitution = MyBase.Columns("LongTermPayablesCreditInstitution")
            Me.columnLongTermPayablesPrivateLoans = MyBase.Columns("LongTermPayablesPrivateLoans")
            Me.columnAccrualsDeferredIncomeNonCurrent = MyBase.Columns("AccrualsDeferredIncomeNonCurrent")
            Me.columnLiabilitiesTotalFiscal = MyBase.Columns("LiabilitiesTotalFiscal")
        End Sub
        
    End Class
    
End Class
End Namespace
