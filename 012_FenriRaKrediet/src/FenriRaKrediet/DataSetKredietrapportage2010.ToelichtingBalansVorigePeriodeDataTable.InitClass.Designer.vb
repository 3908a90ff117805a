Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnIntangibleAssetsDisclosure = New Global.System.Data.DataColumn("IntangibleAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsDisclosure)
            Me.columnPropertyPlantEquipmentDisclosure = New Global.System.Data.DataColumn("PropertyPlantEquipmentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentDisclosure)
            Me.columnInvestmentProperty = New Global.System.Data.DataColumn("InvestmentProperty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvestmentProperty)
            Me.columnFinancialAssetsDisclosure = New Global.System.Data.DataColumn("FinancialAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialAssetsDisclosure)
            Me.columnOtherSecuritiesDisclosure = New Global.System.Data.DataColumn("OtherSecuritiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherSecuritiesDisclosure)
            Me.columnOtherSecuritiesNotListedOnStockMarket = New Global.System.Data.DataColumn("OtherSecuritiesNotListedOnStockMarket", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherSecuritiesNotListedOnStockMarket)
            Me.columnOtherSecuritiesListedOnStockMarket = New Global.System.Data.DataColumn("OtherSecuritiesListedOnStockMarket", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherSecuritiesListedOnStockMarket)
            Me.columnInventoriesDisclosure = New Global.System.Data.DataColumn("InventoriesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesDisclosure)
            Me.columnInventoriesInterestCapitalisedDuringPeriodAmount = New Global.System.Data.DataColumn("InventoriesInterestCapitalisedDuringPeriodAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesInterestCapitalisedDuringPeriodAmount)
            Me.columnReceivablesDisclosure = New Global.System.Data.DataColumn("ReceivablesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesDisclosure)
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = New Global.System.Data.DataColumn("ReceivablesMaturityExceedingOneYearDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesMaturityExceedingOneYearDisclosure)
            Me.columnAccruedIncomeDisclosure = New Global.System.Data.DataColumn("AccruedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccruedIncomeDisclosure)
            Me.columnTradeReceivablesNominal = New Global.System.Data.DataColumn("TradeReceivablesNominal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesNominal)
            Me.columnIntercompanyTradeReceivables = New Global.System.Data.DataColumn("IntercompanyTradeReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntercompanyTradeReceivables)
            Me.columnProvisionsTradeReceivables = New Global.System.Data.DataColumn("ProvisionsTradeReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsTradeReceivables)
            Me.columnSecuritiesDisclosure = New Global.System.Data.DataColumn("SecuritiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDisclosure)
            Me.columnCashAndCashEquivalentsDisclosure = New Global.System.Data.DataColumn("CashAndCashEquivalentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsDisclosure)
            Me.columnEquityDisclosure = New Global.System.Data.DataColumn("EquityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityDisclosure)
            Me.columnEquityBusinessNaturalPersonsDisclosures = New Global.System.Data.DataColumn("EquityBusinessNaturalPersonsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPersonsDisclosures)
            Me.columnShareCapitalDisclosure = New Global.System.Data.DataColumn("ShareCapitalDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareCapitalDisclosure)
            Me.columnOrdinaryShares = New Global.System.Data.DataColumn("OrdinaryShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrdinaryShares)
            Me.columnPriorityShares = New Global.System.Data.DataColumn("PriorityShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriorityShares)
            Me.columnPreferentShares = New Global.System.Data.DataColumn("PreferentShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreferentShares)
            Me.columnSharePremiumDisclosure = New Global.System.Data.DataColumn("SharePremiumDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSharePremiumDisclosure)
            Me.columnRevaluationReserveDisclosure = New Global.System.Data.DataColumn("RevaluationReserveDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevaluationReserveDisclosure)
            Me.columnStatutoryReservesDisclosure = New Global.System.Data.DataColumn("StatutoryReservesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryReservesDisclosure)
            Me.columnOtherLegalReservesDisclosure = New Global.System.Data.DataColumn("OtherLegalReservesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherLegalReservesDisclosure)
            Me.columnOtherFiscalReservesDisclosure = New Global.System.Data.DataColumn("OtherFiscalReservesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherFiscalReservesDisclosure)
            Me.columnReinvestmentReserveDisclosure = New Global.System.Data.DataColumn("ReinvestmentReserveDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReinvestmentReserveDisclosure)
            Me.columnOtherReservesDisclosure = New Global.System.Data.DataColumn("OtherReservesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherReservesDisclosure)
            Me.columnResultForTheYearDisclosure = New Global.System.Data.DataColumn("ResultForTheYearDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultForTheYearDisclosure)
            Me.columnCurrencyDifferences = New Global.System.Data.DataColumn("CurrencyDifferences", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyDifferences)
            Me.columnDividendExceptParticipatingInterestDividend = New Global.System.Data.DataColumn("DividendExceptParticipatingInterestDividend", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDividendExceptParticipatingInterestDividend)
            Me.columnPrivateIntakesAndDepositsNaturalPersons = New Global.System.Data.DataColumn("PrivateIntakesAndDepositsNaturalPersons", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateIntakesAndDepositsNaturalPersons)
            Me.columnProvisionsDisclosure = New Global.System.Data.DataColumn("ProvisionsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsDisclosure)
            Me.columnLiabilitiesNonCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesNonCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentDisclosure)
            Me.columnLiabilitiesCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentDisclosure)
            Me.columnAccrualsCurrentDisclosure = New Global.System.Data.DataColumn("AccrualsCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccrualsCurrentDisclosure)
            Me.columnFinancialInstrumentsDisclosure = New Global.System.Data.DataColumn("FinancialInstrumentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsDisclosure)
            Me.columnFinancialInstrumentsFairValue = New Global.System.Data.DataColumn("FinancialInstrumentsFairValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsFairValue)
            Me.columnFinancialInstrumentsFairValueDisclosure = New Global.System.Data.DataColumn("FinancialInstrumentsFairValueDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsFairValueDisclosure)
            Me.columnContingentLiabilitiesDisclosure = New Global.System.Data.DataColumn("ContingentLiabilitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesDisclosure)
            Me.columnContingentLiabilitiesGuarantees = New Global.System.Data.DataColumn("ContingentLiabilitiesGuarantees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuarantees)
            Me.columnContingentLiabilitiesGuaranteesManagingDirectors = New Global.System.Data.DataColumn("ContingentLiabilitiesGuaranteesManagingDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuaranteesManagingDirectors)
            Me.columnContingentLiabilitiesGuaranteesSupervisoryDirectors = New Global.System.Data.DataColumn("ContingentLiabilitiesGuaranteesSupervisoryDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuaranteesSupervisoryDirectors)
            Me.columnContingentLiabilitiesGuaranteesRelatedParties = New Global.System.Data.DataColumn("ContingentLiabilitiesGuaranteesRelatedParties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuaranteesRelatedParties)
            Me.columnContingentLiabilitiesLiability = New Global.System.Data.DataColumn("ContingentLiabilitiesLiability", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesLiability)
            Me.columnContingentLiabilitiesLiabilityGroupCompanies = New Global.System.Data.DataColumn("ContingentLiabilitiesLiabilityGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesLiabilityGroupCompanies)
            Me.columnContingentLiabilitiesNominalValueUltimateLiability = New Global.System.Data.DataColumn("ContingentLiabilitiesNominalValueUltimateLiability", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesNominalValueUltimateLiability)
            Me.columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques = New Global.System.Data.DataColumn("ContingentLiabilitiesRisksDiscountedBillsExchangeCheques", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques)
            Me.columnInventoriesPurchaseCommitments = New Global.System.Data.DataColumn("InventoriesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPurchaseCommitments)
            Me.columnArrangementsNotCompleted = New Global.System.Data.DataColumn("ArrangementsNotCompleted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArrangementsNotCompleted)
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = New Global.System.Data.DataColumn("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure)
            Me.columnContingentLiabilitiesPurchaseCommitments = New Global.System.Data.DataColumn("ContingentLiabilitiesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesPurchaseCommitments)
            Me.columnRentalObligationDisclosure = New Global.System.Data.DataColumn("RentalObligationDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalObligationDisclosure)
            Me.columnRentContracts = New Global.System.Data.DataColumn("RentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentContracts)
            Me.columnOperatingLeasesCommitmentsDisclosure = New Global.System.Data.DataColumn("OperatingLeasesCommitmentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingLeasesCommitmentsDisclosure)
            Me.columnContractsOperatingLease = New Global.System.Data.DataColumn("ContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractsOperatingLease)
            Me.columnNumberOperatingLeaseContracts = New Global.System.Data.DataColumn("NumberOperatingLeaseContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOperatingLeaseContracts)
            Me.columnOtherMultiannualFinancialLiabilities = New Global.System.Data.DataColumn("OtherMultiannualFinancialLiabilities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherMultiannualFinancialLiabilities)
            Me.columnContingentAssetsDisclosure = New Global.System.Data.DataColumn("ContingentAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsDisclosure)
            Me.columnOtherContingentLiabilities = New Global.System.Data.DataColumn("OtherContingentLiabilities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherContingentLiabilities)
            Me.columnTradeReceivablesThirtyDays = New Global.System.Data.DataColumn("TradeReceivablesThirtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesThirtyDays)
            Me.columnTradeReceivablesSixtyDays = New Global.System.Data.DataColumn("TradeReceivablesSixtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesSixtyDays)
            Me.columnTradeReceivablesNinetyDays = New Global.System.Data.DataColumn("TradeReceivablesNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesNinetyDays)
            Me.columnTradeReceivablesAboveNinetyDays = New Global.System.Data.DataColumn("TradeReceivablesAboveNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesAboveNinetyDays)
            Me.columnTradePayablesThirtyDays = New Global.System.Data.DataColumn("TradePayablesThirtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesThirtyDays)
            Me.columnTradePayablesSixtyDays = New Global.System.Data.DataColumn("TradePayablesSixtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesSixtyDays)
            Me.columnTradePayablesNinetyDays = New Global.System.Data.DataColumn("TradePayablesNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesNinetyDays)
            Me.columnTradePayablesAboveNinetyDays = New Global.System.Data.DataColumn("TradePayablesAboveNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesAboveNinetyDays)
            Me.columnInvestmentProperty.DefaultValue = CType("0", String)
            Me.columnOtherSecuritiesNotListedOnStockMarket.DefaultValue = CType("0", String)
            Me.columnOtherSecuritiesListedOnStockMarket.DefaultValue = CType("0", String)
            Me.columnInventoriesInterestCapitalisedDuringPeriodAmount.DefaultValue = CType("0", String)
            Me.columnReceivablesMaturityExceedingOneYearDisclosure.DefaultValue = CType("0", String)
            Me.columnTradeReceivablesNominal.DefaultValue = CType("0", String)
            Me.columnIntercompanyTradeReceivables.DefaultValue = CType("0", String)
            Me.columnProvisionsTradeReceivables.DefaultValue = CType("0", String)
            Me.columnOrdinaryShares.DefaultValue = CType("0", String)
            Me.columnPriorityShares.DefaultValue = CType("0", String)
            Me.columnPreferentShares.DefaultValue = CType("0", String)
            Me.columnCurrencyDifferences.DefaultValue = CType("0", String)
            Me.columnDividendExceptParticipatingInterestDividend.DefaultValue = CType("0", String)
            Me.columnPrivateIntakesAndDepositsNaturalPersons.DefaultValue = CType("0", String)
            Me.columnFinancialInstrumentsFairValue.DefaultValue = CType("0", String)
            Me.columnRentContracts.DefaultValue = CType("0", String)
            Me.columnContractsOperatingLease.DefaultValue = CType("0", String)
            Me.columnNumberOperatingLeaseContracts.DefaultValue = CType("0", String)
            Me.columnOtherContingentLiabilities.DefaultValue = CType("0", String)
            Me.columnTradeReceivablesThirtyDays.DefaultValue = CType("0", String)
            Me.columnTradeReceivablesSixtyDays.DefaultValue = CType("0", String)
            Me.columnTradeReceivablesNinetyDays.DefaultValue = CType("0", String)
            Me.columnTradeReceivablesAboveNinetyDays.DefaultValue = CType("0", String)
            Me.columnTradePayablesThirtyDays.DefaultValue = CType("0", String)
            Me.columnTradePayablesSixtyDays.DefaultValue = CType("0", String)
            Me.columnTradePayablesNinetyDays.DefaultValue = CType("0", String)
            Me.columnTradePayablesAboveNinetyDays.DefaultValue = CType("0", String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansVorigePeriodeRow() As virtualPMdtToelichtingBalansVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2010 = New DataSetKredietrapportage2010()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtToelichtingBalansVorigePeriodeDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
End Namespace
