Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansVorigePeriodeRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansVorigePeriodeRow( _
                    ByVal IntangibleAssetsDisclosure As String,  _
                    ByVal PropertyPlantEquipmentDisclosure As String,  _
                    ByVal InvestmentProperty As String,  _
                    ByVal FinancialAssetsDisclosure As String,  _
                    ByVal OtherSecuritiesDisclosure As String,  _
                    ByVal OtherSecuritiesNotListedOnStockMarket As String,  _
                    ByVal OtherSecuritiesListedOnStockMarket As String,  _
                    ByVal InventoriesDisclosure As String,  _
                    ByVal InventoriesInterestCapitalisedDuringPeriodAmount As String,  _
                    ByVal ReceivablesDisclosure As String,  _
                    ByVal ReceivablesMaturityExceedingOneYearDisclosure As String,  _
                    ByVal AccruedIncomeDisclosure As String,  _
                    ByVal TradeReceivablesNominal As String,  _
                    ByVal IntercompanyTradeReceivables As String,  _
                    ByVal ProvisionsTradeReceivables As String,  _
                    ByVal SecuritiesDisclosure As String,  _
                    ByVal CashAndCashEquivalentsDisclosure As String,  _
                    ByVal EquityDisclosure As String,  _
                    ByVal EquityBusinessNaturalPersonsDisclosures As String,  _
                    ByVal ShareCapitalDisclosure As String,  _
                    ByVal OrdinaryShares As String,  _
                    ByVal PriorityShares As String,  _
                    ByVal PreferentShares As String,  _
                    ByVal SharePremiumDisclosure As String,  _
                    ByVal RevaluationReserveDisclosure As String,  _
                    ByVal StatutoryReservesDisclosure As String,  _
                    ByVal OtherLegalReservesDisclosure As String,  _
                    ByVal OtherFiscalReservesDisclosure As String,  _
                    ByVal ReinvestmentReserveDisclosure As String,  _
                    ByVal OtherReservesDisclosure As String,  _
                    ByVal ResultForTheYearDisclosure As String,  _
                    ByVal CurrencyDifferences As String,  _
                    ByVal DividendExceptParticipatingInterestDividend As String,  _
                    ByVal PrivateIntakesAndDepositsNaturalPersons As String,  _
                    ByVal ProvisionsDisclosure As String,  _
                    ByVal LiabilitiesNonCurrentDisclosure As String,  _
                    ByVal LiabilitiesCurrentDisclosure As String,  _
                    ByVal AccrualsCurrentDisclosure As String,  _
                    ByVal FinancialInstrumentsDisclosure As String,  _
                    ByVal FinancialInstrumentsFairValue As String,  _
                    ByVal FinancialInstrumentsFairValueDisclosure As String,  _
                    ByVal ContingentLiabilitiesDisclosure As String,  _
                    ByVal ContingentLiabilitiesGuarantees As String,  _
                    ByVal ContingentLiabilitiesGuaranteesManagingDirectors As String,  _
                    ByVal ContingentLiabilitiesGuaranteesSupervisoryDirectors As String,  _
                    ByVal ContingentLiabilitiesGuaranteesRelatedParties As String,  _
                    ByVal ContingentLiabilitiesLiability As String,  _
                    ByVal ContingentLiabilitiesLiabilityGroupCompanies As String,  _
                    ByVal ContingentLiabilitiesNominalValueUltimateLiability As String,  _
                    ByVal ContingentLiabilitiesRisksDiscountedBillsExchangeCheques As String,  _
                    ByVal InventoriesPurchaseCommitments As String,  _
                    ByVal ArrangementsNotCompleted As String,  _
                    ByVal DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As String,  _
                    ByVal ContingentLiabilitiesPurchaseCommitments As String,  _
                    ByVal RentalObligationDisclosure As String,  _
                    ByVal RentContracts As String,  _
                    ByVal OperatingLeasesCommitmentsDisclosure As String,  _
                    ByVal ContractsOperatingLease As String,  _
                    ByVal NumberOperatingLeaseContracts As String,  _
                    ByVal OtherMultiannualFinancialLiabilities As String,  _
                    ByVal ContingentAssetsDisclosure As String,  _
                    ByVal OtherContingentLiabilities As String,  _
                    ByVal TradeReceivablesThirtyDays As String,  _
                    ByVal TradeReceivablesSixtyDays As String,  _
                    ByVal TradeReceivablesNinetyDays As String,  _
                    ByVal TradeReceivablesAboveNinetyDays As String,  _
                    ByVal TradePayablesThirtyDays As String,  _
                    ByVal TradePayablesSixtyDays As String,  _
                    ByVal TradePayablesNinetyDays As String,  _
                    ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansVorigePeriodeRow As virtualPMdtToelichtingBalansVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosure, PropertyPlantEquipmentDisclosure, InvestmentProperty, FinancialAssetsDisclosure, OtherSecuritiesDisclosure, OtherSecuritiesNotListedOnStockMarket, OtherSecuritiesListedOnStockMarket, InventoriesDisclosure, InventoriesInterestCapitalisedDuringPeriodAmount, ReceivablesDisclosure, ReceivablesMaturityExceedingOneYearDisclosure, AccruedIncomeDisclosure, TradeReceivablesNominal, IntercompanyTradeReceivables, ProvisionsTradeReceivables, SecuritiesDisclosure, CashAndCashEquivalentsDisclosure, EquityDisclosure, EquityBusinessNaturalPersonsDisclosures, ShareCapitalDisclosure, OrdinaryShares, PriorityShares, PreferentShares, SharePremiumDisclosure, RevaluationReserveDisclosure, StatutoryReservesDisclosure, OtherLegalReservesDisclosure, OtherFiscalReservesDisclosure, ReinvestmentReserveDisclosure, OtherReservesDisclosure, ResultForTheYearDisclosure, CurrencyDifferences, DividendExceptParticipatingInterestDividend, PrivateIntakesAndDepositsNaturalPersons, ProvisionsDisclosure, LiabilitiesNonCurrentDisclosure, LiabilitiesCurrentDisclosure, AccrualsCurrentDisclosure, FinancialInstrumentsDisclosure, FinancialInstrumentsFairValue, FinancialInstrumentsFairValueDisclosure, ContingentLiabilitiesDisclosure, ContingentLiabilitiesGuarantees, ContingentLiabilitiesGuaranteesManagingDirectors, ContingentLiabilitiesGuaranteesSupervisoryDirectors, ContingentLiabilitiesGuaranteesRelatedParties, ContingentLiabilitiesLiability, ContingentLiabilitiesLiabilityGroupCompanies, ContingentLiabilitiesNominalValueUltimateLiability, ContingentLiabilitiesRisksDiscountedBillsExchangeCheques, InventoriesPurchaseCommitments, ArrangementsNotCompleted, DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure, ContingentLiabilitiesPurchaseCommitments, RentalObligationDisclosure, RentContracts, OperatingLeasesCommitmentsDisclosure, ContractsOperatingLease, NumberOperatingLeaseContracts, OtherMultiannualFinancialLiabilities, ContingentAssetsDisclosure, OtherContingentLiabilities, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
            rowvirtualPMdtToelichtingBalansVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnIntangibleAssetsDisclosure = MyBase.Columns("IntangibleAssetsDisclosure")
            Me.columnPropertyPlantEquipmentDisclosure = MyBase.Columns("PropertyPlantEquipmentDisclosure")
            Me.columnInvestmentProperty = MyBase.Columns("InvestmentProperty")
            Me.columnFinancialAssetsDisclosure = MyBase.Columns("FinancialAssetsDisclosure")
            Me.columnOtherSecuritiesDisclosure = MyBase.Columns("OtherSecuritiesDisclosure")
            Me.columnOtherSecuritiesNotListedOnStockMarket = MyBase.Columns("OtherSecuritiesNotListedOnStockMarket")
            Me.columnOtherSecuritiesListedOnStockMarket = MyBase.Columns("OtherSecuritiesListedOnStockMarket")
            Me.columnInventoriesDisclosure = MyBase.Columns("InventoriesDisclosure")
            Me.columnInventoriesInterestCapitalisedDuringPeriodAmount = MyBase.Columns("InventoriesInterestCapitalisedDuringPeriodAmount")
            Me.columnReceivablesDisclosure = MyBase.Columns("ReceivablesDisclosure")
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = MyBase.Columns("ReceivablesMaturityExceedingOneYearDisclosure")
            Me.columnAccruedIncomeDisclosure = MyBase.Columns("AccruedIncomeDisclosure")
            Me.columnTradeReceivablesNominal = MyBase.Columns("TradeReceivablesNominal")
            Me.columnIntercompanyTradeReceivables = MyBase.Columns("IntercompanyTradeReceivables")
            Me.columnProvisionsTradeReceivables = MyBase.Columns("ProvisionsTradeReceivables")
            Me.columnSecuritiesDisclosure = MyBase.Columns("SecuritiesDisclosure")
            Me.columnCashAndCashEquivalentsDisclosure = MyBase.Columns("CashAndCashEquivalentsDisclosure")
            Me.columnEquityDisclosure = MyBase.Columns("EquityDisclosure")
            Me.columnEquityBusinessNaturalPersonsDisclosures = MyBase.Columns("EquityBusinessNaturalPersonsDisclosures")
            Me.columnShareCapitalDisclosure = MyBase.Columns("ShareCapitalDisclosure")
            Me.columnOrdinaryShares = MyBase.Columns("OrdinaryShares")
            Me.columnPriorityShares = MyBase.Columns("PriorityShares")
            Me.columnPreferentShares = MyBase.Columns("PreferentShares")
            Me.columnSharePremiumDisclosure = MyBase.Columns("SharePremiumDisclosure")
            Me.columnRevaluationReserveDisclosure = MyBase.Columns("RevaluationReserveDisclosure")
            Me.columnStatutoryReservesDisclosure = MyBase.Columns("StatutoryReservesDisclosure")
            Me.columnOtherLegalReservesDisclosure = MyBase.Columns("OtherLegalReservesDisclosure")
            Me.columnOtherFiscalReservesDisclosure = MyBase.Columns("OtherFiscalReservesDisclosure")
            Me.columnReinvestmentReserveDisclosure = MyBase.Columns("ReinvestmentReserveDisclosure")
            Me.columnOtherReservesDisclosure = MyBase.Columns("OtherReservesDisclosure")
            Me.columnResultForTheYearDisclosure = MyBase.Columns("ResultForTheYearDisclosure")
            Me.columnCurrencyDifferences = MyBase.Columns("CurrencyDifferences")
            Me.columnDividendExceptParticipatingInterestDividend = MyBase.Columns("DividendExceptParticipatingInterestDividend")
            Me.columnPrivateIntakesAndDepositsNaturalPersons = MyBase.Columns("PrivateIntakesAndDepositsNaturalPersons")
            Me.columnProvisionsDisclosure = MyBase.Columns("ProvisionsDisclosure")
            Me.columnLiabilitiesNonCurrentDisclosure = MyBase.Columns("LiabilitiesNonCurrentDisclosure")
            Me.columnLiabilitiesCurrentDisclosure = MyBase.Columns("LiabilitiesCurrentDisclosure")
            Me.columnAccrualsCurrentDisclosure = MyBase.Columns("AccrualsCurrentDisclosure")
            Me.columnFinancialInstrumentsDisclosure = MyBase.Columns("FinancialInstrumentsDisclosure")
            Me.columnFinancialInstrumentsFairValue = MyBase.Columns("FinancialInstrumentsFairValue")
            Me.columnFinancialInstrumentsFairValueDisclosure = MyBase.Columns("FinancialInstrumentsFairValueDisclosure")
            Me.columnContingentLiabilitiesDisclosure = MyBase.Columns("ContingentLiabilitiesDisclosure")
            Me.columnContingentLiabilitiesGuarantees = MyBase.Columns("ContingentLiabilitiesGuarantees")
            Me.columnContingentLiabilitiesGuaranteesManagingDirectors = MyBase.Columns("ContingentLiabilitiesGuaranteesManagingDirectors")
            Me.columnContingentLiabilitiesGuaranteesSupervisoryDirectors = MyBase.Columns("ContingentLiabilitiesGuaranteesSupervisoryDirectors")
            Me.columnContingentLiabilitiesGuaranteesRelatedParties = MyBase.Columns("ContingentLiabilitiesGuaranteesRelatedParties")
            Me.columnContingentLiabilitiesLiability = MyBase.Columns("ContingentLiabilitiesLiability")
            Me.columnContingentLiabilitiesLiabilityGroupCompanies = MyBase.Columns("ContingentLiabilitiesLiabilityGroupCompanies")
            Me.columnContingentLiabilitiesNominalValueUltimateLiability = MyBase.Columns("ContingentLiabilitiesNominalValueUltimateLiability")
            Me.columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques = MyBase.Columns("ContingentLiabilitiesRisksDiscountedBillsExchangeCheques")
            Me.columnInventoriesPurchaseCommitments = MyBase.Columns("InventoriesPurchaseCommitments")
            Me.columnArrangementsNotCompleted = MyBase.Columns("ArrangementsNotCompleted")
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = MyBase.Columns("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure")
            Me.columnContingentLiabilitiesPurchaseCommitments = MyBase.Columns("ContingentLiabilitiesPurchaseCommitments")
            Me.columnRentalObligationDisclosure = MyBase.Columns("RentalObligationDisclosure")
            Me.columnRentContracts = MyBase.Columns("RentContracts")
            Me.columnOperatingLeasesCommitmentsDisclosure = MyBase.Columns("OperatingLeasesCommitmentsDisclosure")
            Me.columnContractsOperatingLease = MyBase.Columns("ContractsOperatingLease")
            Me.columnNumberOperatingLeaseContracts = MyBase.Columns("NumberOperatingLeaseContracts")
            Me.columnOtherMultiannualFinancialLiabilities = MyBase.Columns("OtherMultiannualFinancialLiabilities")
            Me.columnContingentAssetsDisclosure = MyBase.Columns("ContingentAssetsDisclosure")
            Me.columnOtherContingentLiabilities = MyBase.Columns("OtherContingentLiabilities")
            Me.columnTradeReceivablesThirtyDays = MyBase.Columns("TradeReceivablesThirtyDays")
            Me.columnTradeReceivablesSixtyDays = MyBase.Columns("TradeReceivablesSixtyDays")
            Me.columnTradeReceivablesNinetyDays = MyBase.Columns("TradeReceivablesNinetyDays")
            Me.columnTradeReceivablesAboveNinetyDays = MyBase.Columns("TradeReceivablesAboveNinetyDays")
            Me.columnTradePayablesThirtyDays = MyBase.Columns("TradePayablesThirtyDays")
            Me.columnTradePayablesSixtyDays = MyBase.Columns("TradePayablesSixtyDays")
            Me.columnTradePayablesNinetyDays = MyBase.Columns("TradePayablesNinetyDays")
            Me.columnTradePayablesAboveNinetyDays = MyBase.Columns("TradePayablesAboveNinetyDays")
        End Sub
        
    End Class
    
End Class
End Namespace
