Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowChanging As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowChanged As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowDeleting As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowDeleted As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansRow(ByVal row As virtualPMdtToelichtingBalansRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansRow( _
                    ByVal IntangibleAssetsDisclosure As String,  _
                    ByVal PropertyPlantEquipmentDisclosure As String,  _
                    ByVal ConstructionInProgress As String,  _
                    ByVal PrepaymentsOfPropertyPlantAndEquipment As String,  _
                    ByVal FinancialAssetsDisclosure As String,  _
                    ByVal ParticipatingInterestsOverview As String,  _
                    ByVal ReceivablesShareholdersNonCurrent As String,  _
                    ByVal ReceivablesParticipatingInterestsNonCurrent As String,  _
                    ByVal OtherSecuritiesNotListedOnStockMarket As String,  _
                    ByVal OtherSecuritiesListedOnStockMarket As String,  _
                    ByVal ConstructionContractsDisclosure As String,  _
                    ByVal InventoriesDisclosure As String,  _
                    ByVal InventoriesInterestCapitalisedDuringPeriodAmount As String,  _
                    ByVal ReceivablesDisclosure As String,  _
                    ByVal ReceivablesMaturityExceedingOneYearDisclosure As String,  _
                    ByVal ReceivablesShareholdersCurrent As String,  _
                    ByVal ReceivablesParticipatingInterestsCurrent As String,  _
                    ByVal AccruedIncomeDisclosure As String,  _
                    ByVal TradeReceivablesNominal As String,  _
                    ByVal IntercompanyTradeReceivables As String,  _
                    ByVal ProvisionsTradeReceivables As String,  _
                    ByVal SecuritiesDisclosure As String,  _
                    ByVal CashAndCashEquivalentsDisclosure As String,  _
                    ByVal EquityDisclosure As String,  _
                    ByVal EquityWithheldPartResult As String,  _
                    ByVal NonControllingInterestDisclosure As String,  _
                    ByVal EquityGroupDisclosure As String,  _
                    ByVal OrdinaryShares As String,  _
                    ByVal PriorityShares As String,  _
                    ByVal PreferentShares As String,  _
                    ByVal CurrencyDifferences As String,  _
                    ByVal DividendExceptParticipatingInterestDividend As String,  _
                    ByVal PrivateIntakesAndDepositsNaturalPersons As String,  _
                    ByVal ProvisionsDisclosure As String,  _
                    ByVal OtherOperationalProvisions As String,  _
                    ByVal OtherNotOperationalProvisions As String,  _
                    ByVal LiabilitiesNonCurrentDisclosure As String,  _
                    ByVal PayablesToReceivablesShareholdersNonCurrent As String,  _
                    ByVal PayablesParticipatingInterestsNonCurrent As String,  _
                    ByVal LiabilitiesCurrentDisclosure As String,  _
                    ByVal PayablesToReceivablesShareholdersCurrent As String,  _
                    ByVal PayablesParticipatingInterestsCurrent As String,  _
                    ByVal AccrualsCurrentDisclosure As String,  _
                    ByVal FinancialInstrumentsDisclosure As String,  _
                    ByVal FinancialInstrumentsFairValue As String,  _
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
                    ByVal ArrangementsNotCompletedDisclosure As String,  _
                    ByVal DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As String,  _
                    ByVal ContingentLiabilitiesPurchaseCommitments As String,  _
                    ByVal RentalObligationDisclosure As String,  _
                    ByVal RentContracts As String,  _
                    ByVal OperatingLeasesCommitmentsDisclosure As String,  _
                    ByVal ContractsOperatingLease As String,  _
                    ByVal NumberOperatingLeaseContracts As String,  _
                    ByVal OtherMultiannualFinancialLiabilitiesDisclosure As String,  _
                    ByVal ContingentAssetsDisclosure As String,  _
                    ByVal ContingentAssetsInformationPracticallyNotFeasible As String,  _
                    ByVal OtherContingentLiabilities As String,  _
                    ByVal TradeReceivablesThirtyDays As String,  _
                    ByVal TradeReceivablesSixtyDays As String,  _
                    ByVal TradeReceivablesNinetyDays As String,  _
                    ByVal TradeReceivablesAboveNinetyDays As String,  _
                    ByVal TradePayablesThirtyDays As String,  _
                    ByVal TradePayablesSixtyDays As String,  _
                    ByVal TradePayablesNinetyDays As String,  _
                    ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansRow
            Dim rowvirtualPMdtToelichtingBalansRow As virtualPMdtToelichtingBalansRow = CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosure, PropertyPlantEquipmentDisclosure, ConstructionInProgress, PrepaymentsOfPropertyPlantAndEquipment, FinancialAssetsDisclosure, ParticipatingInterestsOverview, ReceivablesShareholdersNonCurrent, ReceivablesParticipatingInterestsNonCurrent, OtherSecuritiesNotListedOnStockMarket, OtherSecuritiesListedOnStockMarket, ConstructionContractsDisclosure, InventoriesDisclosure, InventoriesInterestCapitalisedDuringPeriodAmount, ReceivablesDisclosure, ReceivablesMaturityExceedingOneYearDisclosure, ReceivablesShareholdersCurrent, ReceivablesParticipatingInterestsCurrent, AccruedIncomeDisclosure, TradeReceivablesNominal, IntercompanyTradeReceivables, ProvisionsTradeReceivables, SecuritiesDisclosure, CashAndCashEquivalentsDisclosure, EquityDisclosure, EquityWithheldPartResult, NonControllingInterestDisclosure, EquityGroupDisclosure, OrdinaryShares, PriorityShares, PreferentShares, CurrencyDifferences, DividendExceptParticipatingInterestDividend, PrivateIntakesAndDepositsNaturalPersons, ProvisionsDisclosure, OtherOperationalProvisions, OtherNotOperationalProvisions, LiabilitiesNonCurrentDisclosure, PayablesToReceivablesShareholdersNonCurrent, PayablesParticipatingInterestsNonCurrent, LiabilitiesCurrentDisclosure, PayablesToReceivablesShareholdersCurrent, PayablesParticipatingInterestsCurrent, AccrualsCurrentDisclosure, FinancialInstrumentsDisclosure, FinancialInstrumentsFairValue, ContingentLiabilitiesDisclosure, ContingentLiabilitiesGuarantees, ContingentLiabilitiesGuaranteesManagingDirectors, ContingentLiabilitiesGuaranteesSupervisoryDirectors, ContingentLiabilitiesGuaranteesRelatedParties, ContingentLiabilitiesLiability, ContingentLiabilitiesLiabilityGroupCompanies, ContingentLiabilitiesNominalValueUltimateLiability, ContingentLiabilitiesRisksDiscountedBillsExchangeCheques, InventoriesPurchaseCommitments, ArrangementsNotCompletedDisclosure, DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure, ContingentLiabilitiesPurchaseCommitments, RentalObligationDisclosure, RentContracts, OperatingLeasesCommitmentsDisclosure, ContractsOperatingLease, NumberOperatingLeaseContracts, OtherMultiannualFinancialLiabilitiesDisclosure, ContingentAssetsDisclosure, ContingentAssetsInformationPracticallyNotFeasible, OtherContingentLiabilities, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
            rowvirtualPMdtToelichtingBalansRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansRow)
            Return rowvirtualPMdtToelichtingBalansRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansDataTable()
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
