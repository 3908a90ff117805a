Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ContingentAssetsInformationPracticallyNotFeasibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentAssetsInformationPracticallyNotFeasible
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OtherContingentLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherContingentLiabilities
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradeReceivablesThirtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesThirtyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradeReceivablesSixtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesSixtyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradeReceivablesNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesNinetyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradeReceivablesAboveNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesAboveNinetyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradePayablesThirtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesThirtyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradePayablesSixtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesSixtyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradePayablesNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesNinetyDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TradePayablesAboveNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesAboveNinetyDays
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansVorigePeriodeRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansVorigePeriodeRowChanging As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansVorigePeriodeRowChanged As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansVorigePeriodeRow(ByVal IntangibleAssetsDisclosure As String, ByVal PropertyPlantEquipmentDisclosure As String, ByVal ConstructionInProgress As String, ByVal PrepaymentsOfPropertyPlantAndEquipment As String, ByVal FinancialAssetsDisclosure As String, ByVal ParticipatingInterestsOverview As String, ByVal ReceivablesShareholdersNonCurrent As String, ByVal ReceivablesParticipatingInterestsNonCurrent As String, ByVal OtherSecuritiesNotListedOnStockMarket As String, ByVal OtherSecuritiesListedOnStockMarket As String, ByVal ConstructionContractsDisclosure As String, ByVal InventoriesDisclosure As String, ByVal InventoriesInterestCapitalisedDuringPeriodAmount As String, ByVal ReceivablesDisclosure As String, ByVal ReceivablesMaturityExceedingOneYearDisclosure As String, ByVal ReceivablesShareholdersCurrent As String, ByVal ReceivablesParticipatingInterestsCurrent As String, ByVal AccruedIncomeDisclosure As String, ByVal TradeReceivablesNominal As String, ByVal IntercompanyTradeReceivables As String, ByVal ProvisionsTradeReceivables As String, ByVal SecuritiesDisclosure As String, ByVal CashAndCashEquivalentsDisclosure As String, ByVal EquityDisclosure As String, ByVal EquityWithheldPartResult As String, ByVal NonControllingInterestDisclosure As String, ByVal EquityGroupDisclosure As String, ByVal OrdinaryShares As String, ByVal PriorityShares As String, ByVal PreferentShares As String, ByVal CurrencyDifferences As String, ByVal DividendExceptParticipatingInterestDividend As String, ByVal PrivateIntakesAndDepositsNaturalPersons As String, ByVal ProvisionsDisclosure As String, ByVal OtherOperationalProvisions As String, ByVal OtherNotOperationalProvisions As String, ByVal LiabilitiesNonCurrentDisclosure As String, ByVal PayablesToReceivablesShareholdersNonCurrent As String, ByVal PayablesParticipatingInterestsNonCurrent As String, ByVal LiabilitiesCurrentDisclosure As String, ByVal PayablesToReceivablesShareholdersCurrent As String, ByVal PayablesParticipatingInterestsCurrent As String, ByVal AccrualsCurrentDisclosure As String, ByVal FinancialInstrumentsDisclosure As String, ByVal FinancialInstrumentsFairValue As String, ByVal ContingentLiabilitiesDisclosure As String, ByVal ContingentLiabilitiesGuarantees As String, ByVal ContingentLiabilitiesGuaranteesManagingDirectors As String, ByVal ContingentLiabilitiesGuaranteesSupervisoryDirectors As String, ByVal ContingentLiabilitiesGuaranteesRelatedParties As String, ByVal ContingentLiabilitiesLiability As String, ByVal ContingentLiabilitiesLiabilityGroupCompanies As String, ByVal ContingentLiabilitiesNominalValueUltimateLiability As String, ByVal ContingentLiabilitiesRisksDiscountedBillsExchangeCheques As String, ByVal InventoriesPurchaseCommitments As String, ByVal ArrangementsNotCompletedDisclosure As String, ByVal DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As String, ByVal ContingentLiabilitiesPurchaseCommitments As String, ByVal RentalObligationDisclosure As String, ByVal RentContracts As String, ByVal OperatingLeasesCommitmentsDisclosure As String, ByVal ContractsOperatingLease As String, ByVal NumberOperatingLeaseContracts As String, ByVal OtherMultiannualFinancialLiabilitiesDisclosure As String, ByVal ContingentAssetsDisclosure As String, ByVal ContingentAssetsInformationPracticallyNotFeasible As String, ByVal OtherContingentLiabilities As String, ByVal TradeReceivablesThirtyDays As String, ByVal TradeReceivablesSixtyDays As String, ByVal TradeReceivablesNinetyDays As String, ByVal TradeReceivablesAboveNinetyDays As String, ByVal TradePayablesThirtyDays As String, ByVal TradePayablesSixtyDays As String, ByVal TradePayablesNinetyDays As String, ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansVorigePeriodeRow As virtualPMdtToelichtingBalansVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosure, PropertyPlantEquipmentDisclosure, ConstructionInProgress, PrepaymentsOfPropertyPlantAndEquipment, FinancialAssetsDisclosure, ParticipatingInterestsOverview, ReceivablesShareholdersNonCurrent, ReceivablesParticipatingInterestsNonCurrent, OtherSecuritiesNotListedOnStockMarket, OtherSecuritiesListedOnStockMarket, ConstructionContractsDisclosure, InventoriesDisclosure, InventoriesInterestCapitalisedDuringPeriodAmount, ReceivablesDisclosure, ReceivablesMaturityExceedingOneYearDisclosure, ReceivablesShareholdersCurrent, ReceivablesParticipatingInterestsCurrent, AccruedIncomeDisclosure, TradeReceivablesNominal, IntercompanyTradeReceivables, ProvisionsTradeReceivables, SecuritiesDisclosure, CashAndCashEquivalentsDisclosure, EquityDisclosure, EquityWithheldPartResult, NonControllingInterestDisclosure, EquityGroupDisclosure, OrdinaryShares, PriorityShares, PreferentShares, CurrencyDifferences, DividendExceptParticipatingInterestDividend, PrivateIntakesAndDepositsNaturalPersons, ProvisionsDisclosure, OtherOperationalProvisions, OtherNotOperationalProvisions, LiabilitiesNonCurrentDisclosure, PayablesToReceivablesShareholdersNonCurrent, PayablesParticipatingInterestsNonCurrent, LiabilitiesCurrentDisclosure, PayablesToReceivablesShareholdersCurrent, PayablesParticipatingInterestsCurrent, AccrualsCurrentDisclosure, FinancialInstrumentsDisclosure, FinancialInstrumentsFairValue, ContingentLiabilitiesDisclosure, ContingentLiabilitiesGuarantees, ContingentLiabilitiesGuaranteesManagingDirectors, ContingentLiabilitiesGuaranteesSupervisoryDirectors, ContingentLiabilitiesGuaranteesRelatedParties, ContingentLiabilitiesLiability, ContingentLiabilitiesLiabilityGroupCompanies, ContingentLiabilitiesNominalValueUltimateLiability, ContingentLiabilitiesRisksDiscountedBillsExchangeCheques, InventoriesPurchaseCommitments, ArrangementsNotCompletedDisclosure, DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure, ContingentLiabilitiesPurchaseCommitments, RentalObligationDisclosure, RentContracts, OperatingLeasesCommitmentsDisclosure, ContractsOperatingLease, NumberOperatingLeaseContracts, OtherMultiannualFinancialLiabilitiesDisclosure, ContingentAssetsDisclosure, ContingentAssetsInformationPracticallyNotFeasible, OtherContingentLiabilities, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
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
            Me.columnConstructionInProgress = MyBase.Columns("ConstructionInProgress")
            Me.columnPrepaymentsOfPropertyPlantAndEquipment = MyBase.Columns("PrepaymentsOfPropertyPlantAndEquipment")
            Me.columnFinancialAssetsDisclosure = MyBase.Columns("FinancialAssetsDisclosure")
            Me.columnParticipatingInterestsOverview = MyBase.Columns("ParticipatingInterestsOverview")
            Me.columnReceivablesShareholdersNonCurrent = MyBase.Columns("ReceivablesShareholdersNonCurrent")
            Me.columnReceivablesParticipatingInterestsNonCurrent = MyBase.Columns("ReceivablesParticipatingInterestsNonCurrent")
            Me.columnOtherSecuritiesNotListedOnStockMarket = MyBase.Columns("OtherSecuritiesNotListedOnStockMarket")
            Me.columnOtherSecuritiesListedOnStockMarket = MyBase.Columns("OtherSecuritiesListedOnStockMarket")
            Me.columnConstructionContractsDisclosure = MyBase.Columns("ConstructionContractsDisclosure")
            Me.columnInventoriesDisclosure = MyBase.Columns("InventoriesDisclosure")
            Me.columnInventoriesInterestCapitalisedDuringPeriodAmount = MyBase.Columns("InventoriesInterestCapitalisedDuringPeriodAmount")
            Me.columnReceivablesDisclosure = MyBase.Columns("ReceivablesDisclosure")
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = MyBase.Columns("ReceivablesMaturityExceedingOneYearDisclosure")
            Me.columnReceivablesShareholdersCurrent = MyBase.Columns("ReceivablesShareholdersCurrent")
            Me.columnReceivablesParticipatingInterestsCurrent = MyBase.Columns("ReceivablesParticipatingInterestsCurrent")
            Me.columnAccruedIncomeDisclosure = MyBase.Columns("AccruedIncomeDisclosure")
            Me.columnTradeReceivablesNominal = MyBase.Columns("TradeReceivablesNominal")
            Me.columnIntercompanyTradeReceivables = MyBase.Columns("IntercompanyTradeReceivables")
            Me.columnProvisionsTradeReceivables = MyBase.Columns("ProvisionsTradeReceivables")
            Me.columnSecuritiesDisclosure = MyBase.Columns("SecuritiesDisclosure")
            Me.columnCashAndCashEquivalentsDisclosure = MyBase.Columns("CashAndCashEquivalentsDisclosure")
            Me.columnEquityDisclosure = MyBase.Columns("EquityDisclosure")
            Me.columnEquityWithheldPartResult = MyBase.Columns("EquityWithheldPartResult")
            Me.columnNonControllingInterestDisclosure = MyBase.Columns("NonControllingInterestDisclosure")
            Me.columnEquityGroupDisclosure = MyBase.Columns("EquityGroupDisclosure")
            Me.columnOrdinaryShares = MyBase.Columns("OrdinaryShares")
            Me.columnPriorityShares = MyBase.Columns("PriorityShares")
            Me.columnPreferentShares = MyBase.Columns("PreferentShares")
            Me.columnCurrencyDifferences = MyBase.Columns("CurrencyDifferences")
            Me.columnDividendExceptParticipatingInterestDividend = MyBase.Columns("DividendExceptParticipatingInterestDividend")
            Me.columnPrivateIntakesAndDepositsNaturalPersons = MyBase.Columns("PrivateIntakesAndDepositsNaturalPersons")
            Me.columnProvisionsDisclosure = MyBase.Columns("ProvisionsDisclosure")
            Me.columnOtherOperationalProvisions = MyBase.Columns("OtherOperationalProvisions")
            Me.columnOtherNotOperationalProvisions = MyBase.Columns("OtherNotOperationalProvisions")
            Me.columnLiabilitiesNonCurrentDisclosure = MyBase.Columns("LiabilitiesNonCurrentDisclosure")
            Me.columnPayablesToReceivablesShareholdersNonCurrent = MyBase.Columns("PayablesToReceivablesShareholdersNonCurrent")
            Me.columnPayablesParticipatingInterestsNonCurrent = MyBase.Columns("PayablesParticipatingInterestsNonCurrent")
            Me.columnLiabilitiesCurrentDisclosure = MyBase.Columns("LiabilitiesCurrentDisclosure")
            Me.columnPayablesToReceivablesShareholdersCurrent = MyBase.Columns("PayablesToReceivablesShareholdersCurrent")
            Me.columnPayablesParticipatingInterestsCurrent = MyBase.Columns("PayablesParticipatingInterestsCurrent")
            Me.columnAccrualsCurrentDisclosure = MyBase.Columns("AccrualsCurrentDisclosure")
            Me.columnFinancialInstrumentsDisclosure = MyBase.Columns("FinancialInstrumentsDisclosure")
            Me.columnFinancialInstrumentsFairValue = MyBase.Columns("FinancialInstrumentsFairValue")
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
            Me.columnArrangementsNotCompletedDisclosure = MyBase.Columns("ArrangementsNotCompletedDisclosure")
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = MyBase.Columns("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure")
            Me.columnContingentLiabilitiesPurchaseCommitments = MyBase.Columns("ContingentLiabilitiesPurchaseCommitments")
            Me.columnRentalObligationDisclosure = MyBase.Columns("RentalObligationDisclosure")
            Me.columnRentContracts = MyBase.Columns("RentContracts")
            Me.columnOperatingLeasesCommitmentsDisclosure = MyBase.Columns("OperatingLeasesCommitmentsDisclosure")
            Me.columnContractsOperatingLease = MyBase.Columns("ContractsOperatingLease")
            Me.columnNumberOperatingLeaseContracts = MyBase.Columns("NumberOperatingLeaseContracts")
            Me.columnOtherMultiannualFinancialLiabilitiesDisclosure = MyBase.Columns("OtherMultiannualFinancialLiabilitiesDisclosure")
            Me.columnContingentAssetsDisclosure = MyBase.Columns("ContingentAssetsDisclosure")
            Me.columnContingentAssetsInformationPracticallyNotFeasible = MyBase.Columns("ContingentAssetsInformationPracticallyNotFeasible")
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
