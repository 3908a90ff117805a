Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnIntangibleAssetsDisclosures = New Global.System.Data.DataColumn("IntangibleAssetsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsDisclosures)
            Me.columnPropertyPlantAndEquipmentDisclosures = New Global.System.Data.DataColumn("PropertyPlantAndEquipmentDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantAndEquipmentDisclosures)
            Me.columnBorrowingCostsCapitalisedPropertyPlantAndEquipment = New Global.System.Data.DataColumn("BorrowingCostsCapitalisedPropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBorrowingCostsCapitalisedPropertyPlantAndEquipment)
            Me.columnFinancialFixedAssetsDisclosures = New Global.System.Data.DataColumn("FinancialFixedAssetsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialFixedAssetsDisclosures)
            Me.columnParticipatingInterestDisclosures = New Global.System.Data.DataColumn("ParticipatingInterestDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestDisclosures)
            Me.columnDetailOfAssociatesNotAccountedForUsingEquityMethod = New Global.System.Data.DataColumn("DetailOfAssociatesNotAccountedForUsingEquityMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDetailOfAssociatesNotAccountedForUsingEquityMethod)
            Me.columnInventoriesDisclosures = New Global.System.Data.DataColumn("InventoriesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesDisclosures)
            Me.columnInventoriesYearlyAmountInterestCapitalised = New Global.System.Data.DataColumn("InventoriesYearlyAmountInterestCapitalised", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesYearlyAmountInterestCapitalised)
            Me.columnReceivablesDisclosures = New Global.System.Data.DataColumn("ReceivablesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesDisclosures)
            Me.columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal = New Global.System.Data.DataColumn("AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal)
            Me.columnSecuritiesDisclosures = New Global.System.Data.DataColumn("SecuritiesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDisclosures)
            Me.columnEquityDisclosures = New Global.System.Data.DataColumn("EquityDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityDisclosures)
            Me.columnEquityBusinessNaturalPersonsDisclosures = New Global.System.Data.DataColumn("EquityBusinessNaturalPersonsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPersonsDisclosures)
            Me.columnIssuedCapitalDisclosures = New Global.System.Data.DataColumn("IssuedCapitalDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIssuedCapitalDisclosures)
            Me.columnShareCapitalPriorityShares = New Global.System.Data.DataColumn("ShareCapitalPriorityShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareCapitalPriorityShares)
            Me.columnAmountOfShareCapitalForClassOfOrdinaryShareCapital = New Global.System.Data.DataColumn("AmountOfShareCapitalForClassOfOrdinaryShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountOfShareCapitalForClassOfOrdinaryShareCapital)
            Me.columnAmountOfShareCapitalForClassOfPreferenceShareCapital = New Global.System.Data.DataColumn("AmountOfShareCapitalForClassOfPreferenceShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountOfShareCapitalForClassOfPreferenceShareCapital)
            Me.columnPurchaseSaleOfTreasurySharesTreasuryShares = New Global.System.Data.DataColumn("PurchaseSaleOfTreasurySharesTreasuryShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseSaleOfTreasurySharesTreasuryShares)
            Me.columnPurchaseSaleOfTreasurySharesDisclosures = New Global.System.Data.DataColumn("PurchaseSaleOfTreasurySharesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseSaleOfTreasurySharesDisclosures)
            Me.columnSubscribedCapitalDisclosures = New Global.System.Data.DataColumn("SubscribedCapitalDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubscribedCapitalDisclosures)
            Me.columnChangesInShareCapitalOrdinaryShares = New Global.System.Data.DataColumn("ChangesInShareCapitalOrdinaryShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInShareCapitalOrdinaryShares)
            Me.columnChangesInShareCapitalPreferenceShares = New Global.System.Data.DataColumn("ChangesInShareCapitalPreferenceShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInShareCapitalPreferenceShares)
            Me.columnShareCapitalPrioritySharesChangesTotal = New Global.System.Data.DataColumn("ShareCapitalPrioritySharesChangesTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareCapitalPrioritySharesChangesTotal)
            Me.columnIssuanceKindDividendsEquityParent = New Global.System.Data.DataColumn("IssuanceKindDividendsEquityParent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIssuanceKindDividendsEquityParent)
            Me.columnSharePremiumDisclosures = New Global.System.Data.DataColumn("SharePremiumDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSharePremiumDisclosures)
            Me.columnStatutoryReservesDisclosures = New Global.System.Data.DataColumn("StatutoryReservesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryReservesDisclosures)
            Me.columnOtherLegalStatutoryDisclosures = New Global.System.Data.DataColumn("OtherLegalStatutoryDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherLegalStatutoryDisclosures)
            Me.columnTransactionCostsIssuanceSharesOtherLegalReserves = New Global.System.Data.DataColumn("TransactionCostsIssuanceSharesOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransactionCostsIssuanceSharesOtherLegalReserves)
            Me.columnContributionKindOtherLegalReserves = New Global.System.Data.DataColumn("ContributionKindOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContributionKindOtherLegalReserves)
            Me.columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves = New Global.System.Data.DataColumn("NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves)
            Me.columnResearchDevelopmentOtherLegalReserves = New Global.System.Data.DataColumn("ResearchDevelopmentOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResearchDevelopmentOtherLegalReserves)
            Me.columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves = New Global.System.Data.DataColumn("DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves)
            Me.columnExchangeDifferenceEquityEuroOtherLegalReserves = New Global.System.Data.DataColumn("ExchangeDifferenceEquityEuroOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExchangeDifferenceEquityEuroOtherLegalReserves)
            Me.columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves = New Global.System.Data.DataColumn("NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves)
            Me.columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves = New Global.System.Data.DataColumn("TranslationDifferenceForeignSubsidiariesOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves)
            Me.columnLoansPurchasesTreasurySharesOtherLegalReserves = New Global.System.Data.DataColumn("LoansPurchasesTreasurySharesOtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansPurchasesTreasurySharesOtherLegalReserves)
            Me.columnbank_OtherLegalReserves = New Global.System.Data.DataColumn("bank_OtherLegalReserves", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbank_OtherLegalReserves)
            Me.columnOtherReservesDisclosures = New Global.System.Data.DataColumn("OtherReservesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherReservesDisclosures)
            Me.columnResultForTheYearDisclosures = New Global.System.Data.DataColumn("ResultForTheYearDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultForTheYearDisclosures)
            Me.columnReinvestmentReserveDisclosures = New Global.System.Data.DataColumn("ReinvestmentReserveDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReinvestmentReserveDisclosures)
            Me.columnOtherFiscalReservesDisclosures = New Global.System.Data.DataColumn("OtherFiscalReservesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherFiscalReservesDisclosures)
            Me.columnReportOfRetainedPartOfResult = New Global.System.Data.DataColumn("ReportOfRetainedPartOfResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportOfRetainedPartOfResult)
            Me.columnCurrencyDifferences = New Global.System.Data.DataColumn("CurrencyDifferences", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyDifferences)
            Me.columnDividendExceptParticipatingInterestDividendFiscal = New Global.System.Data.DataColumn("DividendExceptParticipatingInterestDividendFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDividendExceptParticipatingInterestDividendFiscal)
            Me.columnPrivateIntakesAndDepositsNaturalPersons = New Global.System.Data.DataColumn("PrivateIntakesAndDepositsNaturalPersons", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateIntakesAndDepositsNaturalPersons)
            Me.columnProvisionsDisclosures = New Global.System.Data.DataColumn("ProvisionsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsDisclosures)
            Me.columnLiabilitiesNonCurrentDisclosures = New Global.System.Data.DataColumn("LiabilitiesNonCurrentDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentDisclosures)
            Me.columnCollateralLiabilitiesNonCurrentDisclosures = New Global.System.Data.DataColumn("CollateralLiabilitiesNonCurrentDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCollateralLiabilitiesNonCurrentDisclosures)
            Me.columnSecuritiesRegisterBoundGoods = New Global.System.Data.DataColumn("SecuritiesRegisterBoundGoods", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesRegisterBoundGoods)
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear = New Global.System.Data.DataColumn("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear)
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears = New Global.System.Data.DataColumn("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears)
            Me.columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear = New Global.System.Data.DataColumn("InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear)
            Me.columnLiabilitiesCurrentDisclosures = New Global.System.Data.DataColumn("LiabilitiesCurrentDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentDisclosures)
            Me.columnCollateralLiabilitiesCurrentDisclosures = New Global.System.Data.DataColumn("CollateralLiabilitiesCurrentDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCollateralLiabilitiesCurrentDisclosures)
            Me.columnContingentLiabilitiesDisclosures = New Global.System.Data.DataColumn("ContingentLiabilitiesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesDisclosures)
            Me.columnContingentLiabilitiesGroupDisclosures = New Global.System.Data.DataColumn("ContingentLiabilitiesGroupDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGroupDisclosures)
            Me.columnRentContracts = New Global.System.Data.DataColumn("RentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentContracts)
            Me.columnDeliveredWarrenties = New Global.System.Data.DataColumn("DeliveredWarrenties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeliveredWarrenties)
            Me.columnContractsOperatingLease = New Global.System.Data.DataColumn("ContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractsOperatingLease)
            Me.columnNumberOperatingLeaseContracts = New Global.System.Data.DataColumn("NumberOperatingLeaseContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOperatingLeaseContracts)
            Me.columnCapitalCommitment = New Global.System.Data.DataColumn("CapitalCommitment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalCommitment)
            Me.columnOtherContingentLiabilities = New Global.System.Data.DataColumn("OtherContingentLiabilities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherContingentLiabilities)
            Me.columnFinancialInstrumentsFairValueDisclosures = New Global.System.Data.DataColumn("FinancialInstrumentsFairValueDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsFairValueDisclosures)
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
            Me.columnBorrowingCostsCapitalisedPropertyPlantAndEquipment.DefaultValue = CType("0", String)
            Me.columnInventoriesYearlyAmountInterestCapitalised.DefaultValue = CType("0", String)
            Me.columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal.DefaultValue = CType("0", String)
            Me.columnShareCapitalPriorityShares.DefaultValue = CType("0", String)
            Me.columnAmountOfShareCapitalForClassOfOrdinaryShareCapital.DefaultValue = CType("0", String)
            Me.columnAmountOfShareCapitalForClassOfPreferenceShareCapital.DefaultValue = CType("0", String)
            Me.columnPurchaseSaleOfTreasurySharesTreasuryShares.DefaultValue = CType("0", String)
            Me.columnChangesInShareCapitalOrdinaryShares.DefaultValue = CType("0", String)
            Me.columnChangesInShareCapitalPreferenceShares.DefaultValue = CType("0", String)
            Me.columnShareCapitalPrioritySharesChangesTotal.DefaultValue = CType("0", String)
            Me.columnTransactionCostsIssuanceSharesOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnContributionKindOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnResearchDevelopmentOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnExchangeDifferenceEquityEuroOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnLoansPurchasesTreasurySharesOtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnbank_OtherLegalReserves.DefaultValue = CType("0", String)
            Me.columnReportOfRetainedPartOfResult.DefaultValue = CType("0", String)
            Me.columnCurrencyDifferences.DefaultValue = CType("0", String)
            Me.columnDividendExceptParticipatingInterestDividendFiscal.DefaultValue = CType("0", String)
            Me.columnPrivateIntakesAndDepositsNaturalPersons.DefaultValue = CType("0", String)
            Me.columnSecuritiesRegisterBoundGoods.DefaultValue = CType("0", String)
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear.DefaultValue = CType("0", String)
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears.DefaultValue = CType("0", String)
            Me.columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear.DefaultValue = CType("0,00", String)
            Me.columnRentContracts.DefaultValue = CType("0", String)
            Me.columnDeliveredWarrenties.DefaultValue = CType("0", String)
            Me.columnContractsOperatingLease.DefaultValue = CType("0", String)
            Me.columnNumberOperatingLeaseContracts.DefaultValue = CType("0", String)
            Me.columnCapitalCommitment.DefaultValue = CType("0", String)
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
        Public Function NewvirtualPMdtToelichtingBalansRow() As virtualPMdtToelichtingBalansRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent virtualPMdtToelichtingBalansRowChanged(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent virtualPMdtToelichtingBalansRowChanging(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent virtualPMdtToelichtingBalansRowDeleted(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtToelichtingBalansRowDeleting(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansRow(ByVal row As virtualPMdtToelichtingBalansRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
