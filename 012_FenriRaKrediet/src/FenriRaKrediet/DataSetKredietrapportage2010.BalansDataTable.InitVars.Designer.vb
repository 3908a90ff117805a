Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtBalansRow(ByVal row As virtualPMdtBalansRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtBalansRow( _
                    ByVal Goodwill As String,  _
                    ByVal FundingCostsAndSharesIssueCosts As String,  _
                    ByVal ActivatedCostsResearchAndDevelopment As String,  _
                    ByVal ConcessionsAndLicensesAndIntellectualProperty As String,  _
                    ByVal IntangibleFixedAssetsPaidInAdvance As String,  _
                    ByVal ProductionRights As String,  _
                    ByVal OtherIntangibleFixedAssets As String,  _
                    ByVal IntangibleAssets As String,  _
                    ByVal BusinessPremises As String,  _
                    ByVal Land As String,  _
                    ByVal LandAndBuildings As String,  _
                    ByVal LesseesInvestments As String,  _
                    ByVal AircraftsBalanceSheetValue As String,  _
                    ByVal ShipsBalanceSheetValue As String,  _
                    ByVal Machinery As String,  _
                    ByVal FixturesAndFittings As String,  _
                    ByVal CarsAndOtherTransportMeans As String,  _
                    ByVal ConstructionInProgressFairValueWhenCostPrice As String,  _
                    ByVal PrepaymentsTangibleFixedAssets As String,  _
                    ByVal PropertyPlantEquipmentNotUsedOperations As String,  _
                    ByVal OtherTangibleFixedAssets As String,  _
                    ByVal PropertyPlantEquipment As String,  _
                    ByVal ReceivablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal ReceivablesGroupCompaniesNonCurrent As String,  _
                    ByVal ParticipatingInterests As String,  _
                    ByVal OtherSecurities As String,  _
                    ByVal OtherFinancialFixedAssets As String,  _
                    ByVal FinancialAssets As String,  _
                    ByVal AssetsNonCurrent As String,  _
                    ByVal ReceivablesShareholdersParticipatingInterestsCurrent As String,  _
                    ByVal TradeReceivables As String,  _
                    ByVal ReceivablesGroupCompaniesCurrent As String,  _
                    ByVal ShortTermPartLongTermReceivablesGroupCompanies As String,  _
                    ByVal ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As String,  _
                    ByVal AccruedIncome As String,  _
                    ByVal OtherReceivables As String,  _
                    ByVal TaxesReceivable As String,  _
                    ByVal Receivables As String,  _
                    ByVal WorkInProgress As String,  _
                    ByVal RawMaterials As String,  _
                    ByVal FinishedGoods As String,  _
                    ByVal OtherInventories As String,  _
                    ByVal Inventories As String,  _
                    ByVal ConstructionContracts As String,  _
                    ByVal Securities As String,  _
                    ByVal BankCredits As String,  _
                    ByVal BalanceGBankAccounts As String,  _
                    ByVal OtherLiquidAssets As String,  _
                    ByVal CashAndCashEquivalents As String,  _
                    ByVal AssetsCurrent As String,  _
                    ByVal Assets As String,  _
                    ByVal ShareCapital As String,  _
                    ByVal EquityBusinessNaturalPersons As String,  _
                    ByVal SharePremium As String,  _
                    ByVal RevaluationReserve As String,  _
                    ByVal StatutoryReserves As String,  _
                    ByVal OtherLegalReserves As String,  _
                    ByVal ReinvestmentReserve As String,  _
                    ByVal OtherFiscalReserves As String,  _
                    ByVal OtherReserves As String,  _
                    ByVal ResultForTheYear As String,  _
                    ByVal Equity As String,  _
                    ByVal AnnuityReservePensionProvision As String,  _
                    ByVal OtherOperationalProvisions As String,  _
                    ByVal OtherNotOperationalProvisions As String,  _
                    ByVal OtherProvisions As String,  _
                    ByVal StandingRightProvision As String,  _
                    ByVal Provisions As String,  _
                    ByVal ConstructionContractsCredit As String,  _
                    ByVal TradePayablesCurrent As String,  _
                    ByVal SubordinatedLoansCurrent As String,  _
                    ByVal PayablesShareholdersParticipatingInterestsCurrent As String,  _
                    ByVal PayablesGroupCompaniesCurrent As String,  _
                    ByVal ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal BankOverdraftsCurrent As String,  _
                    ByVal ShortTermPartLongTermPayablesCreditInstitutions As String,  _
                    ByVal ShortTermPartLongTermPayablesGroupCompanies As String,  _
                    ByVal TaxPayablesCurrent As String,  _
                    ByVal ReceivedAdvancePaymentsWorkInProgress As String,  _
                    ByVal DividendsPayables As String,  _
                    ByVal AccrualsCurrent As String,  _
                    ByVal OtherPayablesCurrent As String,  _
                    ByVal LiabilitiesCurrent As String,  _
                    ByVal SubordinatedLoansNonCurrent As String,  _
                    ByVal PayablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal PayablesGroupCompaniesNonCurrent As String,  _
                    ByVal OtherLongTermPayables As String,  _
                    ByVal BankOverdraftsNonCurrent As String,  _
                    ByVal TaxPayablesNonCurrent As String,  _
                    ByVal LiabilitiesNonCurrent As String,  _
                    ByVal EquityAndLiabilities As String) As virtualPMdtBalansRow
            Dim rowvirtualPMdtBalansRow As virtualPMdtBalansRow = CType(Me.NewRow,virtualPMdtBalansRow)
            Dim columnValuesArray() As Object = New Object() {Goodwill, FundingCostsAndSharesIssueCosts, ActivatedCostsResearchAndDevelopment, ConcessionsAndLicensesAndIntellectualProperty, IntangibleFixedAssetsPaidInAdvance, ProductionRights, OtherIntangibleFixedAssets, IntangibleAssets, BusinessPremises, Land, LandAndBuildings, LesseesInvestments, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, Machinery, FixturesAndFittings, CarsAndOtherTransportMeans, ConstructionInProgressFairValueWhenCostPrice, PrepaymentsTangibleFixedAssets, PropertyPlantEquipmentNotUsedOperations, OtherTangibleFixedAssets, PropertyPlantEquipment, ReceivablesShareholdersParticipatingInterestsNonCurrent, ReceivablesGroupCompaniesNonCurrent, ParticipatingInterests, OtherSecurities, OtherFinancialFixedAssets, FinancialAssets, AssetsNonCurrent, ReceivablesShareholdersParticipatingInterestsCurrent, TradeReceivables, ReceivablesGroupCompaniesCurrent, ShortTermPartLongTermReceivablesGroupCompanies, ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent, AccruedIncome, OtherReceivables, TaxesReceivable, Receivables, WorkInProgress, RawMaterials, FinishedGoods, OtherInventories, Inventories, ConstructionContracts, Securities, BankCredits, BalanceGBankAccounts, OtherLiquidAssets, CashAndCashEquivalents, AssetsCurrent, Assets, ShareCapital, EquityBusinessNaturalPersons, SharePremium, RevaluationReserve, StatutoryReserves, OtherLegalReserves, ReinvestmentReserve, OtherFiscalReserves, OtherReserves, ResultForTheYear, Equity, AnnuityReservePensionProvision, OtherOperationalProvisions, OtherNotOperationalProvisions, OtherProvisions, StandingRightProvision, Provisions, ConstructionContractsCredit, TradePayablesCurrent, SubordinatedLoansCurrent, PayablesShareholdersParticipatingInterestsCurrent, PayablesGroupCompaniesCurrent, ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent, BankOverdraftsCurrent, ShortTermPartLongTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesGroupCompanies, TaxPayablesCurrent, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, AccrualsCurrent, OtherPayablesCurrent, LiabilitiesCurrent, SubordinatedLoansNonCurrent, PayablesShareholdersParticipatingInterestsNonCurrent, PayablesGroupCompaniesNonCurrent, OtherLongTermPayables, BankOverdraftsNonCurrent, TaxPayablesNonCurrent, LiabilitiesNonCurrent, EquityAndLiabilities}
            rowvirtualPMdtBalansRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtBalansRow)
            Return rowvirtualPMdtBalansRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtBalansDataTable = CType(MyBase.Clone,virtualPMdtBalansDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtBalansDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGoodwill = MyBase.Columns("Goodwill")
            Me.columnFundingCostsAndSharesIssueCosts = MyBase.Columns("FundingCostsAndSharesIssueCosts")
            Me.columnActivatedCostsResearchAndDevelopment = MyBase.Columns("ActivatedCostsResearchAndDevelopment")
            Me.columnConcessionsAndLicensesAndIntellectualProperty = MyBase.Columns("ConcessionsAndLicensesAndIntellectualProperty")
            Me.columnIntangibleFixedAssetsPaidInAdvance = MyBase.Columns("IntangibleFixedAssetsPaidInAdvance")
            Me.columnProductionRights = MyBase.Columns("ProductionRights")
            Me.columnOtherIntangibleFixedAssets = MyBase.Columns("OtherIntangibleFixedAssets")
            Me.columnIntangibleAssets = MyBase.Columns("IntangibleAssets")
            Me.columnBusinessPremises = MyBase.Columns("BusinessPremises")
            Me.columnLand = MyBase.Columns("Land")
            Me.columnLandAndBuildings = MyBase.Columns("LandAndBuildings")
            Me.columnLesseesInvestments = MyBase.Columns("LesseesInvestments")
            Me.columnAircraftsBalanceSheetValue = MyBase.Columns("AircraftsBalanceSheetValue")
            Me.columnShipsBalanceSheetValue = MyBase.Columns("ShipsBalanceSheetValue")
            Me.columnMachinery = MyBase.Columns("Machinery")
            Me.columnFixturesAndFittings = MyBase.Columns("FixturesAndFittings")
            Me.columnCarsAndOtherTransportMeans = MyBase.Columns("CarsAndOtherTransportMeans")
            Me.columnConstructionInProgressFairValueWhenCostPrice = MyBase.Columns("ConstructionInProgressFairValueWhenCostPrice")
            Me.columnPrepaymentsTangibleFixedAssets = MyBase.Columns("PrepaymentsTangibleFixedAssets")
            Me.columnPropertyPlantEquipmentNotUsedOperations = MyBase.Columns("PropertyPlantEquipmentNotUsedOperations")
            Me.columnOtherTangibleFixedAssets = MyBase.Columns("OtherTangibleFixedAssets")
            Me.columnPropertyPlantEquipment = MyBase.Columns("PropertyPlantEquipment")
            Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnReceivablesGroupCompaniesNonCurrent = MyBase.Columns("ReceivablesGroupCompaniesNonCurrent")
            Me.columnParticipatingInterests = MyBase.Columns("ParticipatingInterests")
            Me.columnOtherSecurities = MyBase.Columns("OtherSecurities")
            Me.columnOtherFinancialFixedAssets = MyBase.Columns("OtherFinancialFixedAssets")
            Me.columnFinancialAssets = MyBase.Columns("FinancialAssets")
            Me.columnAssetsNonCurrent = MyBase.Columns("AssetsNonCurrent")
            Me.columnReceivablesShareholdersParticipatingInterestsCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsCurrent")
            Me.columnTradeReceivables = MyBase.Columns("TradeReceivables")
            Me.columnReceivablesGroupCompaniesCurrent = MyBase.Columns("ReceivablesGroupCompaniesCurrent")
            Me.columnShortTermPartLongTermReceivablesGroupCompanies = MyBase.Columns("ShortTermPartLongTermReceivablesGroupCompanies")
            Me.columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent = MyBase.Columns("ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent")
            Me.columnAccruedIncome = MyBase.Columns("AccruedIncome")
            Me.columnOtherReceivables = MyBase.Columns("OtherReceivables")
            Me.columnTaxesReceivable = MyBase.Columns("TaxesReceivable")
            Me.columnReceivables = MyBase.Columns("Receivables")
            Me.columnWorkInProgress = MyBase.Columns("WorkInProgress")
            Me.columnRawMaterials = MyBase.Columns("RawMaterials")
            Me.columnFinishedGoods = MyBase.Columns("FinishedGoods")
            Me.columnOtherInventories = MyBase.Columns("OtherInventories")
            Me.columnInventories = MyBase.Columns("Inventories")
            Me.columnConstructionContracts = MyBase.Columns("ConstructionContracts")
            Me.columnSecurities = MyBase.Columns("Securities")
            Me.columnBankCredits = MyBase.Columns("BankCredits")
            Me.columnBalanceGBankAccounts = MyBase.Columns("BalanceGBankAccounts")
            Me.columnOtherLiquidAssets = MyBase.Columns("OtherLiquidAssets")
            Me.columnCashAndCashEquivalents = MyBase.Columns("CashAndCashEquivalents")
            Me.columnAssetsCurrent = MyBase.Columns("AssetsCurrent")
            Me.columnAssets = MyBase.Columns("Assets")
            Me.columnShareCapital = MyBase.Columns("ShareCapital")
            Me.columnEquityBusinessNaturalPersons = MyBase.Columns("EquityBusinessNaturalPersons")
            Me.columnSharePremium = MyBase.Columns("SharePremium")
            Me.columnRevaluationReserve = MyBase.Columns("RevaluationReserve")
            Me.columnStatutoryReserves = MyBase.Columns("StatutoryReserves")
            Me.columnOtherLegalReserves = MyBase.Columns("OtherLegalReserves")
            Me.columnReinvestmentReserve = MyBase.Columns("ReinvestmentReserve")
            Me.columnOtherFiscalReserves = MyBase.Columns("OtherFiscalReserves")
            Me.columnOtherReserves = MyBase.Columns("OtherReserves")
            Me.columnResultForTheYear = MyBase.Columns("ResultForTheYear")
            Me.columnEquity = MyBase.Columns("Equity")
            Me.columnAnnuityReservePensionProvision = MyBase.Columns("AnnuityReservePensionProvision")
            Me.columnOtherOperationalProvisions = MyBase.Columns("OtherOperationalProvisions")
            Me.columnOtherNotOperationalProvisions = MyBase.Columns("OtherNotOperationalProvisions")
            Me.columnOtherProvisions = MyBase.Columns("OtherProvisions")
            Me.columnStandingRightProvision = MyBase.Columns("StandingRightProvision")
            Me.columnProvisions = MyBase.Columns("Provisions")
            Me.columnConstructionContractsCredit = MyBase.Columns("ConstructionContractsCredit")
            Me.columnTradePayablesCurrent = MyBase.Columns("TradePayablesCurrent")
            Me.columnSubordinatedLoansCurrent = MyBase.Columns("SubordinatedLoansCurrent")
            Me.columnPayablesShareholdersParticipatingInterestsCurrent = MyBase.Columns("PayablesShareholdersParticipatingInterestsCurrent")
            Me.columnPayablesGroupCompaniesCurrent = MyBase.Columns("PayablesGroupCompaniesCurrent")
            Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnBankOverdraftsCurrent = MyBase.Columns("BankOverdraftsCurrent")
            Me.columnShortTermPartLongTermPayablesCreditInstitutions = MyBase.Columns("ShortTermPartLongTermPayablesCreditInstitutions")
            Me.columnShortTermPartLongTermPayablesGroupCompanies = MyBase.Columns("ShortTermPartLongTermPayablesGroupCompanies")
            Me.columnTaxPayablesCurrent = MyBase.Columns("TaxPayablesCurrent")
            Me.columnReceivedAdvancePaymentsWorkInProgress = MyBase.Columns("ReceivedAdvancePaymentsWorkInProgress")
            Me.columnDividendsPayables = MyBase.Columns("DividendsPayables")
            Me.columnAccrualsCurrent = MyBase.Columns("AccrualsCurrent")
            Me.columnOtherPayablesCurrent = MyBase.Columns("OtherPayablesCurrent")
            Me.columnLiabilitiesCurrent = MyBase.Columns("LiabilitiesCurrent")
            Me.columnSubordinatedLoansNonCurrent = MyBase.Columns("SubordinatedLoansNonCurrent")
            Me.columnPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("PayablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnPayablesGroupCompaniesNonCurrent = MyBase.Columns("PayablesGroupCompaniesNonCurrent")
            Me.columnOtherLongTermPayables = MyBase.Columns("OtherLongTermPayables")
            Me.columnBankOverdraftsNonCurrent = MyBase.Columns("BankOverdraftsNonCurrent")
            Me.columnTaxPayablesNonCurrent = MyBase.Columns("TaxPayablesNonCurrent")
            Me.columnLiabilitiesNonCurrent = MyBase.Columns("LiabilitiesNonCurrent")
            Me.columnEquityAndLiabilities = MyBase.Columns("EquityAndLiabilities")
        End Sub
        
    End Class
    
End Class
End Namespace
