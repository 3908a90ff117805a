Option Strict Off
Option Explicit On

Namespace FenriRaKrediet

    '''<summary>
    '''Represents a strongly typed in-memory cache of data.
    '''</summary>
    Partial Public Class DataSetKredietrapportage2011
        Inherits Global.System.Data.DataSet

        Partial Public Class virtualPMdtBalansDataTable
            Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansRow)

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property LiabilitiesCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnLiabilitiesCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property SubordinatedLoansNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnSubordinatedLoansNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property PayablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnPayablesShareholdersParticipatingInterestsNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property PayablesGroupCompaniesNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnPayablesGroupCompaniesNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property PayablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnPayablesOtherRelatedPartiesNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property OtherLongTermPayablesColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnOtherLongTermPayables
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property PayablesCreditInstitutionsNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnPayablesCreditInstitutionsNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property PensionPayablesNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnPensionPayablesNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property TaxesSocialSecurityContributionsPayableNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnTaxesSocialSecurityContributionsPayableNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property LiabilitiesNonCurrentColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnLiabilitiesNonCurrent
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public ReadOnly Property EquityAndLiabilitiesColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnEquityAndLiabilities
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
             Global.System.ComponentModel.Browsable(false)>  _
            Public ReadOnly Property Count() As Integer
                Get
                    Return Me.Rows.Count
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtBalansRow
                Get
                    Return CType(Me.Rows(index),virtualPMdtBalansRow)
                End Get
            End Property

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Event virtualPMdtBalansRowChanging As virtualPMdtBalansRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Event virtualPMdtBalansRowChanged As virtualPMdtBalansRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Event virtualPMdtBalansRowDeleting As virtualPMdtBalansRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Event virtualPMdtBalansRowDeleted As virtualPMdtBalansRowChangeEventHandler

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Overloads Sub AddvirtualPMdtBalansRow(ByVal row As virtualPMdtBalansRow)
                Me.Rows.Add(row)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
            Public Overloads Function AddvirtualPMdtBalansRow( _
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
                        ByVal EquityAndLiabilities As String) As virtualPMdtBalansRow
                Dim rowvirtualPMdtBalansRow As virtualPMdtBalansRow = CType(Me.NewRow,virtualPMdtBalansRow)
                Dim columnValuesArray() As Object = New Object() {Goodwill, CostsIncorporationShareIssue, ResearchAndDevelopmentCosts, PatentsTrademarksOtherRights, PrepaymentsIntangibleAssets, OtherIntangibleFixedAssets, IntangibleAssets, BusinessPremises, Land, LandAndBuildings, LesseesInvestments, InvestmentProperty, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, Machinery, TangibleAssetsOther, FixturesAndFittings, CarsAndOtherTransportMeans, ConstructionInProgressPrepaymentsPropertyPlantEquipment, AssetsNotUsedInOperations, OtherTangibleFixedAssets, PropertyPlantEquipment, ReceivablesShareholdersParticipatingInterestsNonCurrent, ReceivablesGroupCompaniesNonCurrent, ReceivablesOtherRelatedPartiesNonCurrent, InvestmentsGroupCompanies, SecuritiesOtherNonCurrent, OtherFinancialFixedAssets, FinancialAssets, AssetsNonCurrent, ReceivablesShareholdersParticipatingInterestsCurrent, TradeReceivables, ReceivablesGroupCompaniesCurrent, ReceivablesOtherRelatedPartiesCurrent, ShortTermPartLongTermReceivablesGroupCompanies, ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent, ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent, AccruedIncome, OtherReceivables, TaxReceivables, Receivables, WorkInProgress, InventoryRawMaterialsConsumables, InventoryFinishedTradeGoods, PrepaymentsInventories, Inventories, ConstructionContractsAssets, Securities, BankCredits, BalanceGBankAccounts, OtherLiquidAssets, CashAndCashEquivalents, AssetsCurrent, Assets, ShareCapital, EquityBusinessNaturalPersons, SharePremium, RevaluationReserve, StatutoryReserves, LegalReserves, ReinvestmentReserve, ProfitReserve, FiscalReservesOther, ReservesOther, RetainedEarnings, ResultForTheYear, Equity, NonControllingInterest, EquityGroup, ProvisionPensionObligations, ProvisionTaxLiabilities, ProvisionsOther, Provisions, ConstructionContractsLiabilities, TradePayablesCurrent, SubordinatedLoansCurrent, PayablesShareholdersParticipatingInterestsCurrent, PayablesGroupCompaniesCurrent, PayablesOtherRelatedPartiesCurrent, ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent, PayablesCreditInstitutionsCurrent, ShortTermPartLongTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesGroupCompanies, ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent, PensionPayablesCurrent, TaxesSocialSecurityContributionsPayableCurrent, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, AccrualsCurrent, PayablesOtherCurrent, LiabilitiesCurrent, SubordinatedLoansNonCurrent, PayablesShareholdersParticipatingInterestsNonCurrent, PayablesGroupCompaniesNonCurrent, PayablesOtherRelatedPartiesNonCurrent, OtherLongTermPayables, PayablesCreditInstitutionsNonCurrent, PensionPayablesNonCurrent, TaxesSocialSecurityContributionsPayableNonCurrent, LiabilitiesNonCurrent, EquityAndLiabilities}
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
