Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansVorigePeriodeRow)
        
        Private columnGoodwill As Global.System.Data.DataColumn
        
        Private columnCostsIncorporationShareIssue As Global.System.Data.DataColumn
        
        Private columnResearchAndDevelopmentCosts As Global.System.Data.DataColumn
        
        Private columnPatentsTrademarksOtherRights As Global.System.Data.DataColumn
        
        Private columnPrepaymentsIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnOtherIntangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnBusinessPremises As Global.System.Data.DataColumn
        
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
        
        Private columnOtherTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnInvestmentsGroupCompanies As Global.System.Data.DataColumn
        
        Private columnSecuritiesOtherNonCurrent As Global.System.Data.DataColumn
        
        Private columnOtherFinancialFixedAssets As Global.System.Data.DataColumn
        
        Private columnFinancialAssets As Global.System.Data.DataColumn
        
        Private columnAssetsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnTradeReceivables As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesOtherRelatedPartiesCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnAccruedIncome As Global.System.Data.DataColumn
        
        Private columnOtherReceivables As Global.System.Data.DataColumn
        
        Private columnTaxReceivables As Global.System.Data.DataColumn
        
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
        
        Private columnOtherLiquidAssets As Global.System.Data.DataColumn
        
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
        
        Private columnProfitReserve As Global.System.Data.DataColumn
        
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
        
        Private columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesCreditInstitutionsCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesCreditInstitutions As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As Global.System.Data.DataColumn
        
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
        
        Private columnOtherLongTermPayables As Global.System.Data.DataColumn
        
        Private columnPayablesCreditInstitutionsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPensionPayablesNonCurrent As Global.System.Data.DataColumn
        
        Private columnTaxesSocialSecurityContributionsPayableNonCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilities As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtBalansVorigePeriodeRow(ByVal row As virtualPMdtBalansVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtBalansVorigePeriodeRow( _
                    ByVal Goodwill As String,  _
                    ByVal CostsIncorporationShareIssue As String,  _
                    ByVal ResearchAndDevelopmentCosts As String,  _
                    ByVal PatentsTrademarksOtherRights As String,  _
                    ByVal PrepaymentsIntangibleAssets As String,  _
                    ByVal OtherIntangibleFixedAssets As String,  _
                    ByVal IntangibleAssets As String,  _
                    ByVal BusinessPremises As String,  _
                    ByVal Land As String,  _
                    ByVal LandAndBuildings As String,  _
                    ByVal LesseesInvestments As String,  _
                    ByVal InvestmentProperty As String,  _
                    ByVal AircraftsBalanceSheetValue As String,  _
                    ByVal ShipsBalanceSheetValue As String,  _
                    ByVal Machinery As String,  _
                    ByVal TangibleAssetsOther As String,  _
                    ByVal FixturesAndFittings As String,  _
                    ByVal CarsAndOtherTransportMeans As String,  _
                    ByVal ConstructionInProgressPrepaymentsPropertyPlantEquipment As String,  _
                    ByVal AssetsNotUsedInOperations As String,  _
                    ByVal OtherTangibleFixedAssets As String,  _
                    ByVal PropertyPlantEquipment As String,  _
                    ByVal ReceivablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal ReceivablesGroupCompaniesNonCurrent As String,  _
                    ByVal ReceivablesOtherRelatedPartiesNonCurrent As String,  _
                    ByVal InvestmentsGroupCompanies As String,  _
                    ByVal SecuritiesOtherNonCurrent As String,  _
                    ByVal OtherFinancialFixedAssets As String,  _
                    ByVal FinancialAssets As String,  _
                    ByVal AssetsNonCurrent As String,  _
                    ByVal ReceivablesShareholdersParticipatingInterestsCurrent As String,  _
                    ByVal TradeReceivables As String,  _
                    ByVal ReceivablesGroupCompaniesCurrent As String,  _
                    ByVal ReceivablesOtherRelatedPartiesCurrent As String,  _
                    ByVal ShortTermPartLongTermReceivablesGroupCompanies As String,  _
                    ByVal ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As String,  _
                    ByVal ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent As String,  _
                    ByVal AccruedIncome As String,  _
                    ByVal OtherReceivables As String,  _
                    ByVal TaxReceivables As String,  _
                    ByVal Receivables As String,  _
                    ByVal WorkInProgress As String,  _
                    ByVal InventoryRawMaterialsConsumables As String,  _
                    ByVal InventoryFinishedTradeGoods As String,  _
                    ByVal PrepaymentsInventories As String,  _
                    ByVal Inventories As String,  _
                    ByVal ConstructionContractsAssets As String,  _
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
                    ByVal LegalReserves As String,  _
                    ByVal ReinvestmentReserve As String,  _
                    ByVal ProfitReserve As String,  _
                    ByVal FiscalReservesOther As String,  _
                    ByVal ReservesOther As String,  _
                    ByVal RetainedEarnings As String,  _
                    ByVal ResultForTheYear As String,  _
                    ByVal Equity As String,  _
                    ByVal NonControllingInterest As String,  _
                    ByVal EquityGroup As String,  _
                    ByVal ProvisionPensionObligations As String,  _
                    ByVal ProvisionTaxLiabilities As String,  _
                    ByVal ProvisionsOther As String,  _
                    ByVal Provisions As String,  _
                    ByVal ConstructionContractsLiabilities As String,  _
                    ByVal TradePayablesCurrent As String,  _
                    ByVal SubordinatedLoansCurrent As String,  _
                    ByVal PayablesShareholdersParticipatingInterestsCurrent As String,  _
                    ByVal PayablesGroupCompaniesCurrent As String,  _
                    ByVal PayablesOtherRelatedPartiesCurrent As String,  _
                    ByVal ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal PayablesCreditInstitutionsCurrent As String,  _
                    ByVal ShortTermPartLongTermPayablesCreditInstitutions As String,  _
                    ByVal ShortTermPartLongTermPayablesGroupCompanies As String,  _
                    ByVal ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As String,  _
                    ByVal PensionPayablesCurrent As String,  _
                    ByVal TaxesSocialSecurityContributionsPayableCurrent As String,  _
                    ByVal ReceivedAdvancePaymentsWorkInProgress As String,  _
                    ByVal DividendsPayables As String,  _
                    ByVal AccrualsCurrent As String,  _
                    ByVal PayablesOtherCurrent As String,  _
                    ByVal LiabilitiesCurrent As String,  _
                    ByVal SubordinatedLoansNonCurrent As String,  _
                    ByVal PayablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal PayablesGroupCompaniesNonCurrent As String,  _
                    ByVal PayablesOtherRelatedPartiesNonCurrent As String,  _
                    ByVal OtherLongTermPayables As String,  _
                    ByVal PayablesCreditInstitutionsNonCurrent As String,  _
                    ByVal PensionPayablesNonCurrent As String,  _
                    ByVal TaxesSocialSecurityContributionsPayableNonCurrent As String,  _
                    ByVal LiabilitiesNonCurrent As String,  _
                    ByVal EquityAndLiabilities As String) As virtualPMdtBalansVorigePeriodeRow
            Dim rowvirtualPMdtBalansVorigePeriodeRow As virtualPMdtBalansVorigePeriodeRow = CType(Me.NewRow,virtualPMdtBalansVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {Goodwill, CostsIncorporationShareIssue, ResearchAndDevelopmentCosts, PatentsTrademarksOtherRights, PrepaymentsIntangibleAssets, OtherIntangibleFixedAssets, IntangibleAssets, BusinessPremises, Land, LandAndBuildings, LesseesInvestments, InvestmentProperty, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, Machinery, TangibleAssetsOther, FixturesAndFittings, CarsAndOtherTransportMeans, ConstructionInProgressPrepaymentsPropertyPlantEquipment, AssetsNotUsedInOperations, OtherTangibleFixedAssets, PropertyPlantEquipment, ReceivablesShareholdersParticipatingInterestsNonCurrent, ReceivablesGroupCompaniesNonCurrent, ReceivablesOtherRelatedPartiesNonCurrent, InvestmentsGroupCompanies, SecuritiesOtherNonCurrent, OtherFinancialFixedAssets, FinancialAssets, AssetsNonCurrent, ReceivablesShareholdersParticipatingInterestsCurrent, TradeReceivables, ReceivablesGroupCompaniesCurrent, ReceivablesOtherRelatedPartiesCurrent, ShortTermPartLongTermReceivablesGroupCompanies, ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent, ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent, AccruedIncome, OtherReceivables, TaxReceivables, Receivables, WorkInProgress, InventoryRawMaterialsConsumables, InventoryFinishedTradeGoods, PrepaymentsInventories, Inventories, ConstructionContractsAssets, Securities, BankCredits, BalanceGBankAccounts, OtherLiquidAssets, CashAndCashEquivalents, AssetsCurrent, Assets, ShareCapital, EquityBusinessNaturalPersons, SharePremium, RevaluationReserve, StatutoryReserves, LegalReserves, ReinvestmentReserve, ProfitReserve, FiscalReservesOther, ReservesOther, RetainedEarnings, ResultForTheYear, Equity, NonControllingInterest, EquityGroup, ProvisionPensionObligations, ProvisionTaxLiabilities, ProvisionsOther, Provisions, ConstructionContractsLiabilities, TradePayablesCurrent, SubordinatedLoansCurrent, PayablesShareholdersParticipatingInterestsCurrent, PayablesGroupCompaniesCurrent, PayablesOtherRelatedPartiesCurrent, ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent, PayablesCreditInstitutionsCurrent, ShortTermPartLongTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesGroupCompanies, ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent, PensionPayablesCurrent, TaxesSocialSecurityContributionsPayableCurrent, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, AccrualsCurrent, PayablesOtherCurrent, LiabilitiesCurrent, SubordinatedLoansNonCurrent, PayablesShareholdersParticipatingInterestsNonCurrent, PayablesGroupCompaniesNonCurrent, PayablesOtherRelatedPartiesNonCurrent, OtherLongTermPayables, PayablesCreditInstitutionsNonCurrent, PensionPayablesNonCurrent, TaxesSocialSecurityContributionsPayableNonCurrent, LiabilitiesNonCurrent, EquityAndLiabilities}
            rowvirtualPMdtBalansVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtBalansVorigePeriodeRow)
            Return rowvirtualPMdtBalansVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtBalansVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtBalansVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtBalansVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGoodwill = MyBase.Columns("Goodwill")
            Me.columnCostsIncorporationShareIssue = MyBase.Columns("CostsIncorporationShareIssue")
            Me.columnResearchAndDevelopmentCosts = MyBase.Columns("ResearchAndDevelopmentCosts")
            Me.columnPatentsTrademarksOtherRights = MyBase.Columns("PatentsTrademarksOtherRights")
            Me.columnPrepaymentsIntangibleAssets = MyBase.Columns("PrepaymentsIntangibleAssets")
            Me.columnOtherIntangibleFixedAssets = MyBase.Columns("OtherIntangibleFixedAssets")
            Me.columnIntangibleAssets = MyBase.Columns("IntangibleAssets")
            Me.columnBusinessPremises = MyBase.Columns("BusinessPremises")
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
            Me.columnOtherTangibleFixedAssets = MyBase.Columns("OtherTangibleFixedAssets")
            Me.columnPropertyPlantEquipment = MyBase.Columns("PropertyPlantEquipment")
            Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnReceivablesGroupCompaniesNonCurrent = MyBase.Columns("ReceivablesGroupCompaniesNonCurrent")
            Me.columnReceivablesOtherRelatedPartiesNonCurrent = MyBase.Columns("ReceivablesOtherRelatedPartiesNonCurrent")
            Me.columnInvestmentsGroupCompanies = MyBase.Columns("InvestmentsGroupCompanies")
            Me.columnSecuritiesOtherNonCurrent = MyBase.Columns("SecuritiesOtherNonCurrent")
            Me.columnOtherFinancialFixedAssets = MyBase.Columns("OtherFinancialFixedAssets")
            Me.columnFinancialAssets = MyBase.Columns("FinancialAssets")
            Me.columnAssetsNonCurrent = MyBase.Columns("AssetsNonCurrent")
            Me.columnReceivablesShareholdersParticipatingInterestsCurrent = MyBase.Columns("ReceivablesShareholdersParticipatingInterestsCurrent")
            Me.columnTradeReceivables = MyBase.Columns("TradeReceivables")
            Me.columnReceivablesGroupCompaniesCurrent = MyBase.Columns("ReceivablesGroupCompaniesCurrent")
            Me.columnReceivablesOtherRelatedPartiesCurrent = MyBase.Columns("ReceivablesOtherRelatedPartiesCurrent")
            Me.columnShortTermPartLongTermReceivablesGroupCompanies = MyBase.Columns("ShortTermPartLongTermReceivablesGroupCompanies")
            Me.columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent = MyBase.Columns("ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent")
            Me.columnShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent = MyBase.Columns("ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent")
            Me.columnAccruedIncome = MyBase.Columns("AccruedIncome")
            Me.columnOtherReceivables = MyBase.Columns("OtherReceivables")
            Me.columnTaxReceivables = MyBase.Columns("TaxReceivables")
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
            Me.columnOtherLiquidAssets = MyBase.Columns("OtherLiquidAssets")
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
            Me.columnProfitReserve = MyBase.Columns("ProfitReserve")
            Me.columnFiscalReservesOther = MyBase.Columns("FiscalReservesOther")
            Me.columnReservesOther = MyBase.Columns("ReservesOther")
            Me.columnRetainedEarnings = MyBase.Columns("RetainedEarnings")
            Me.columnResultForTheYear = MyBase.Columns("ResultForTheYear")
            Me.columnEquity = MyBase.Columns("Equity")
            Me.columnNonControllingInterest = MyBase.Columns("NonControllingInterest")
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
            Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnPayablesCreditInstitutionsCurrent = MyBase.Columns("PayablesCreditInstitutionsCurrent")
            Me.columnShortTermPartLongTermPayablesCreditInstitutions = MyBase.Columns("ShortTermPartLongTermPayablesCreditInstitutions")
            Me.columnShortTermPartLongTermPayablesGroupCompanies = MyBase.Columns("ShortTermPartLongTermPayablesGroupCompanies")
            Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent = MyBase.Columns("ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent")
            Me.columnPensionPayablesCurrent = MyBase.Columns("PensionPayablesCurrent")
            Me.columnTaxesSocialSecurityContributionsPayableCurrent = MyBase.Columns("TaxesSocialSecurityContributionsPayableCurrent")
            Me.columnReceivedAdvancePaymentsWorkInProgress = MyBase.Columns("ReceivedAdvancePaymentsWorkInProgress")
            Me.columnDividendsPayables = MyBase.Columns("DividendsPayables")
            Me.columnAccrualsCurrent = MyBase.Columns("AccrualsCurrent")
            Me.columnPayablesOtherCurrent = MyBase.Columns("PayablesOtherCurrent")
            Me.columnLiabilitiesCurrent = MyBase.Columns("LiabilitiesCurrent")
            Me.columnSubordinatedLoansNonCurrent = MyBase.Columns("SubordinatedLoansNonCurrent")
            Me.columnPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("PayablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnPayablesGroupCompaniesNonCurrent = MyBase.Columns("PayablesGroupCompaniesNonCurrent")
            Me.columnPayablesOtherRelatedPartiesNonCurrent = MyBase.Columns("PayablesOtherRelatedPartiesNonCurrent")
            Me.columnOtherLongTermPayables = MyBase.Columns("OtherLongTermPayables")
            Me.columnPayablesCreditInstitutionsNonCurrent = MyBase.Columns("PayablesCreditInstitutionsNonCurrent")
            Me.columnPensionPayablesNonCurrent = MyBase.Columns("PensionPayablesNonCurrent")
            Me.columnTaxesSocialSecurityContributionsPayableNonCurrent = MyBase.Columns("TaxesSocialSecurityContributionsPayableNonCurrent")
            Me.columnLiabilitiesNonCurrent = MyBase.Columns("LiabilitiesNonCurrent")
            Me.columnEquityAndLiabilities = MyBase.Columns("EquityAndLiabilities")
        End Sub
        
    End Class
    
End Class
End Namespace
