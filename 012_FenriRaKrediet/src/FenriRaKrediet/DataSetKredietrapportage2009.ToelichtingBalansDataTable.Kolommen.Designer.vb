Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
        Private columnIntangibleAssetsDisclosures As Global.System.Data.DataColumn
        
        Private columnPropertyPlantAndEquipmentDisclosures As Global.System.Data.DataColumn
        
        Private columnBorrowingCostsCapitalisedPropertyPlantAndEquipment As Global.System.Data.DataColumn
        
        Private columnFinancialFixedAssetsDisclosures As Global.System.Data.DataColumn
        
        Private columnParticipatingInterestDisclosures As Global.System.Data.DataColumn
        
        Private columnDetailOfAssociatesNotAccountedForUsingEquityMethod As Global.System.Data.DataColumn
        
        Private columnInventoriesDisclosures As Global.System.Data.DataColumn
        
        Private columnInventoriesYearlyAmountInterestCapitalised As Global.System.Data.DataColumn
        
        Private columnReceivablesDisclosures As Global.System.Data.DataColumn
        
        Private columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal As Global.System.Data.DataColumn
        
        Private columnSecuritiesDisclosures As Global.System.Data.DataColumn
        
        Private columnEquityDisclosures As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPersonsDisclosures As Global.System.Data.DataColumn
        
        Private columnIssuedCapitalDisclosures As Global.System.Data.DataColumn
        
        Private columnShareCapitalPriorityShares As Global.System.Data.DataColumn
        
        Private columnAmountOfShareCapitalForClassOfOrdinaryShareCapital As Global.System.Data.DataColumn
        
        Private columnAmountOfShareCapitalForClassOfPreferenceShareCapital As Global.System.Data.DataColumn
        
        Private columnPurchaseSaleOfTreasurySharesTreasuryShares As Global.System.Data.DataColumn
        
        Private columnPurchaseSaleOfTreasurySharesDisclosures As Global.System.Data.DataColumn
        
        Private columnSubscribedCapitalDisclosures As Global.System.Data.DataColumn
        
        Private columnChangesInShareCapitalOrdinaryShares As Global.System.Data.DataColumn
        
        Private columnChangesInShareCapitalPreferenceShares As Global.System.Data.DataColumn
        
        Private columnShareCapitalPrioritySharesChangesTotal As Global.System.Data.DataColumn
        
        Private columnIssuanceKindDividendsEquityParent As Global.System.Data.DataColumn
        
        Private columnSharePremiumDisclosures As Global.System.Data.DataColumn
        
        Private columnStatutoryReservesDisclosures As Global.System.Data.DataColumn
        
        Private columnOtherLegalStatutoryDisclosures As Global.System.Data.DataColumn
        
        Private columnTransactionCostsIssuanceSharesOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnContributionKindOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnResearchDevelopmentOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnExchangeDifferenceEquityEuroOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnLoansPurchasesTreasurySharesOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnbank_OtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnOtherReservesDisclosures As Global.System.Data.DataColumn
        
        Private columnResultForTheYearDisclosures As Global.System.Data.DataColumn
        
        Private columnReinvestmentReserveDisclosures As Global.System.Data.DataColumn
        
        Private columnOtherFiscalReservesDisclosures As Global.System.Data.DataColumn
        
        Private columnReportOfRetainedPartOfResult As Global.System.Data.DataColumn
        
        Private columnCurrencyDifferences As Global.System.Data.DataColumn
        
        Private columnDividendExceptParticipatingInterestDividendFiscal As Global.System.Data.DataColumn
        
        Private columnPrivateIntakesAndDepositsNaturalPersons As Global.System.Data.DataColumn
        
        Private columnProvisionsDisclosures As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrentDisclosures As Global.System.Data.DataColumn
        
        Private columnCollateralLiabilitiesNonCurrentDisclosures As Global.System.Data.DataColumn
        
        Private columnSecuritiesRegisterBoundGoods As Global.System.Data.DataColumn
        
        Private columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As Global.System.Data.DataColumn
        
        Private columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears As Global.System.Data.DataColumn
        
        Private columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrentDisclosures As Global.System.Data.DataColumn
        
        Private columnCollateralLiabilitiesCurrentDisclosures As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesDisclosures As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesGroupDisclosures As Global.System.Data.DataColumn
        
        Private columnRentContracts As Global.System.Data.DataColumn
        
        Private columnDeliveredWarrenties As Global.System.Data.DataColumn
        
        Private columnContractsOperatingLease As Global.System.Data.DataColumn
        
        Private columnNumberOperatingLeaseContracts As Global.System.Data.DataColumn
        
        Private columnCapitalCommitment As Global.System.Data.DataColumn
        
        Private columnOtherContingentLiabilities As Global.System.Data.DataColumn
        
        Private columnFinancialInstrumentsFairValueDisclosures As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesThirtyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesSixtyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesAboveNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesThirtyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesSixtyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesAboveNinetyDays As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function AddvirtualPMdtToelichtingBalansRow( _
                    ByVal IntangibleAssetsDisclosures As String,  _
                    ByVal PropertyPlantAndEquipmentDisclosures As String,  _
                    ByVal BorrowingCostsCapitalisedPropertyPlantAndEquipment As String,  _
                    ByVal FinancialFixedAssetsDisclosures As String,  _
                    ByVal ParticipatingInterestDisclosures As String,  _
                    ByVal DetailOfAssociatesNotAccountedForUsingEquityMethod As String,  _
                    ByVal InventoriesDisclosures As String,  _
                    ByVal InventoriesYearlyAmountInterestCapitalised As String,  _
                    ByVal ReceivablesDisclosures As String,  _
                    ByVal AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal As String,  _
                    ByVal SecuritiesDisclosures As String,  _
                    ByVal EquityDisclosures As String,  _
                    ByVal EquityBusinessNaturalPersonsDisclosures As String,  _
                    ByVal IssuedCapitalDisclosures As String,  _
                    ByVal ShareCapitalPriorityShares As String,  _
                    ByVal AmountOfShareCapitalForClassOfOrdinaryShareCapital As String,  _
                    ByVal AmountOfShareCapitalForClassOfPreferenceShareCapital As String,  _
                    ByVal PurchaseSaleOfTreasurySharesTreasuryShares As String,  _
                    ByVal PurchaseSaleOfTreasurySharesDisclosures As String,  _
                    ByVal SubscribedCapitalDisclosures As String,  _
                    ByVal ChangesInShareCapitalOrdinaryShares As String,  _
                    ByVal ChangesInShareCapitalPreferenceShares As String,  _
                    ByVal ShareCapitalPrioritySharesChangesTotal As String,  _
                    ByVal IssuanceKindDividendsEquityParent As String,  _
                    ByVal SharePremiumDisclosures As String,  _
                    ByVal StatutoryReservesDisclosures As String,  _
                    ByVal OtherLegalStatutoryDisclosures As String,  _
                    ByVal TransactionCostsIssuanceSharesOtherLegalReserves As String,  _
                    ByVal ContributionKindOtherLegalReserves As String,  _
                    ByVal NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves As String,  _
                    ByVal ResearchDevelopmentOtherLegalReserves As String,  _
                    ByVal DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves As String,  _
                    ByVal ExchangeDifferenceEquityEuroOtherLegalReserves As String,  _
                    ByVal NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves As String,  _
                    ByVal TranslationDifferenceForeignSubsidiariesOtherLegalReserves As String,  _
                    ByVal LoansPurchasesTreasurySharesOtherLegalReserves As String,  _
                    ByVal bank_OtherLegalReserves As String,  _
                    ByVal OtherReservesDisclosures As String,  _
                    ByVal ResultForTheYearDisclosures As String,  _
                    ByVal ReinvestmentReserveDisclosures As String,  _
                    ByVal OtherFiscalReservesDisclosures As String,  _
                    ByVal ReportOfRetainedPartOfResult As String,  _
                    ByVal CurrencyDifferences As String,  _
                    ByVal DividendExceptParticipatingInterestDividendFiscal As String,  _
                    ByVal PrivateIntakesAndDepositsNaturalPersons As String,  _
                    ByVal ProvisionsDisclosures As String,  _
                    ByVal LiabilitiesNonCurrentDisclosures As String,  _
                    ByVal CollateralLiabilitiesNonCurrentDisclosures As String,  _
                    ByVal SecuritiesRegisterBoundGoods As String,  _
                    ByVal AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As String,  _
                    ByVal AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears As String,  _
                    ByVal InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear As String,  _
                    ByVal LiabilitiesCurrentDisclosures As String,  _
                    ByVal CollateralLiabilitiesCurrentDisclosures As String,  _
                    ByVal ContingentLiabilitiesDisclosures As String,  _
                    ByVal ContingentLiabilitiesGroupDisclosures As String,  _
                    ByVal RentContracts As String,  _
                    ByVal DeliveredWarrenties As String,  _
                    ByVal ContractsOperatingLease As String,  _
                    ByVal NumberOperatingLeaseContracts As String,  _
                    ByVal CapitalCommitment As String,  _
                    ByVal OtherContingentLiabilities As String,  _
                    ByVal FinancialInstrumentsFairValueDisclosures As String,  _
                    ByVal TradeReceivablesThirtyDays As String,  _
                    ByVal TradeReceivablesSixtyDays As String,  _
                    ByVal TradeReceivablesNinetyDays As String,  _
                    ByVal TradeReceivablesAboveNinetyDays As String,  _
                    ByVal TradePayablesThirtyDays As String,  _
                    ByVal TradePayablesSixtyDays As String,  _
                    ByVal TradePayablesNinetyDays As String,  _
                    ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansRow
            Dim rowvirtualPMdtToelichtingBalansRow As virtualPMdtToelichtingBalansRow = CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosures, PropertyPlantAndEquipmentDisclosures, BorrowingCostsCapitalisedPropertyPlantAndEquipment, FinancialFixedAssetsDisclosures, ParticipatingInterestDisclosures, DetailOfAssociatesNotAccountedForUsingEquityMethod, InventoriesDisclosures, InventoriesYearlyAmountInterestCapitalised, ReceivablesDisclosures, AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal, SecuritiesDisclosures, EquityDisclosures, EquityBusinessNaturalPersonsDisclosures, IssuedCapitalDisclosures, ShareCapitalPriorityShares, AmountOfShareCapitalForClassOfOrdinaryShareCapital, AmountOfShareCapitalForClassOfPreferenceShareCapital, PurchaseSaleOfTreasurySharesTreasuryShares, PurchaseSaleOfTreasurySharesDisclosures, SubscribedCapitalDisclosures, ChangesInShareCapitalOrdinaryShares, ChangesInShareCapitalPreferenceShares, ShareCapitalPrioritySharesChangesTotal, IssuanceKindDividendsEquityParent, SharePremiumDisclosures, StatutoryReservesDisclosures, OtherLegalStatutoryDisclosures, TransactionCostsIssuanceSharesOtherLegalReserves, ContributionKindOtherLegalReserves, NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves, ResearchDevelopmentOtherLegalReserves, DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves, ExchangeDifferenceEquityEuroOtherLegalReserves, NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves, TranslationDifferenceForeignSubsidiariesOtherLegalReserves, LoansPurchasesTreasurySharesOtherLegalReserves, bank_OtherLegalReserves, OtherReservesDisclosures, ResultForTheYearDisclosures, ReinvestmentReserveDisclosures, OtherFiscalReservesDisclosures, ReportOfRetainedPartOfResult, CurrencyDifferences, DividendExceptParticipatingInterestDividendFiscal, PrivateIntakesAndDepositsNaturalPersons, ProvisionsDisclosures, LiabilitiesNonCurrentDisclosures, CollateralLiabilitiesNonCurrentDisclosures, SecuritiesRegisterBoundGoods, AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear, AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears, InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear, LiabilitiesCurrentDisclosures, CollateralLiabilitiesCurrentDisclosures, ContingentLiabilitiesDisclosures, ContingentLiabilitiesGroupDisclosures, RentContracts, DeliveredWarrenties, ContractsOperatingLease, NumberOperatingLeaseContracts, CapitalCommitment, OtherContingentLiabilities, FinancialInstrumentsFairValueDisclosures, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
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
            Me.columnIntangibleAssetsDisclosures = MyBase.Columns("IntangibleAssetsDisclosures")
            Me.columnPropertyPlantAndEquipmentDisclosures = MyBase.Columns("PropertyPlantAndEquipmentDisclosures")
            Me.columnBorrowingCostsCapitalisedPropertyPlantAndEquipment = MyBase.Columns("BorrowingCostsCapitalisedPropertyPlantAndEquipment")
            Me.columnFinancialFixedAssetsDisclosures = MyBase.Columns("FinancialFixedAssetsDisclosures")
            Me.columnParticipatingInterestDisclosures = MyBase.Columns("ParticipatingInterestDisclosures")
            Me.columnDetailOfAssociatesNotAccountedForUsingEquityMethod = MyBase.Columns("DetailOfAssociatesNotAccountedForUsingEquityMethod")
            Me.columnInventoriesDisclosures = MyBase.Columns("InventoriesDisclosures")
            Me.columnInventoriesYearlyAmountInterestCapitalised = MyBase.Columns("InventoriesYearlyAmountInterestCapitalised")
            Me.columnReceivablesDisclosures = MyBase.Columns("ReceivablesDisclosures")
            Me.columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal = MyBase.Columns("AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal")
            Me.columnSecuritiesDisclosures = MyBase.Columns("SecuritiesDisclosures")
            Me.columnEquityDisclosures = MyBase.Columns("EquityDisclosures")
            Me.columnEquityBusinessNaturalPersonsDisclosures = MyBase.Columns("EquityBusinessNaturalPersonsDisclosures")
            Me.columnIssuedCapitalDisclosures = MyBase.Columns("IssuedCapitalDisclosures")
            Me.columnShareCapitalPriorityShares = MyBase.Columns("ShareCapitalPriorityShares")
            Me.columnAmountOfShareCapitalForClassOfOrdinaryShareCapital = MyBase.Columns("AmountOfShareCapitalForClassOfOrdinaryShareCapital")
            Me.columnAmountOfShareCapitalForClassOfPreferenceShareCapital = MyBase.Columns("AmountOfShareCapitalForClassOfPreferenceShareCapital")
            Me.columnPurchaseSaleOfTreasurySharesTreasuryShares = MyBase.Columns("PurchaseSaleOfTreasurySharesTreasuryShares")
            Me.columnPurchaseSaleOfTreasurySharesDisclosures = MyBase.Columns("PurchaseSaleOfTreasurySharesDisclosures")
            Me.columnSubscribedCapitalDisclosures = MyBase.Columns("SubscribedCapitalDisclosures")
            Me.columnChangesInShareCapitalOrdinaryShares = MyBase.Columns("ChangesInShareCapitalOrdinaryShares")
            Me.columnChangesInShareCapitalPreferenceShares = MyBase.Columns("ChangesInShareCapitalPreferenceShares")
            Me.columnShareCapitalPrioritySharesChangesTotal = MyBase.Columns("ShareCapitalPrioritySharesChangesTotal")
            Me.columnIssuanceKindDividendsEquityParent = MyBase.Columns("IssuanceKindDividendsEquityParent")
            Me.columnSharePremiumDisclosures = MyBase.Columns("SharePremiumDisclosures")
            Me.columnStatutoryReservesDisclosures = MyBase.Columns("StatutoryReservesDisclosures")
            Me.columnOtherLegalStatutoryDisclosures = MyBase.Columns("OtherLegalStatutoryDisclosures")
            Me.columnTransactionCostsIssuanceSharesOtherLegalReserves = MyBase.Columns("TransactionCostsIssuanceSharesOtherLegalReserves")
            Me.columnContributionKindOtherLegalReserves = MyBase.Columns("ContributionKindOtherLegalReserves")
            Me.columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves = MyBase.Columns("NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves")
            Me.columnResearchDevelopmentOtherLegalReserves = MyBase.Columns("ResearchDevelopmentOtherLegalReserves")
            Me.columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves = MyBase.Columns("DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves")
            Me.columnExchangeDifferenceEquityEuroOtherLegalReserves = MyBase.Columns("ExchangeDifferenceEquityEuroOtherLegalReserves")
            Me.columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves = MyBase.Columns("NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves")
            Me.columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves = MyBase.Columns("TranslationDifferenceForeignSubsidiariesOtherLegalReserves")
            Me.columnLoansPurchasesTreasurySharesOtherLegalReserves = MyBase.Columns("LoansPurchasesTreasurySharesOtherLegalReserves")
            Me.columnbank_OtherLegalReserves = MyBase.Columns("bank_OtherLegalReserves")
            Me.columnOtherReservesDisclosures = MyBase.Columns("OtherReservesDisclosures")
            Me.columnResultForTheYearDisclosures = MyBase.Columns("ResultForTheYearDisclosures")
            Me.columnReinvestmentReserveDisclosures = MyBase.Columns("ReinvestmentReserveDisclosures")
            Me.columnOtherFiscalReservesDisclosures = MyBase.Columns("OtherFiscalReservesDisclosures")
            Me.columnReportOfRetainedPartOfResult = MyBase.Columns("ReportOfRetainedPartOfResult")
            Me.columnCurrencyDifferences = MyBase.Columns("CurrencyDifferences")
            Me.columnDividendExceptParticipatingInterestDividendFiscal = MyBase.Columns("DividendExceptParticipatingInterestDividendFiscal")
            Me.columnPrivateIntakesAndDepositsNaturalPersons = MyBase.Columns("PrivateIntakesAndDepositsNaturalPersons")
            Me.columnProvisionsDisclosures = MyBase.Columns("ProvisionsDisclosures")
            Me.columnLiabilitiesNonCurrentDisclosures = MyBase.Columns("LiabilitiesNonCurrentDisclosures")
            Me.columnCollateralLiabilitiesNonCurrentDisclosures = MyBase.Columns("CollateralLiabilitiesNonCurrentDisclosures")
            Me.columnSecuritiesRegisterBoundGoods = MyBase.Columns("SecuritiesRegisterBoundGoods")
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear = MyBase.Columns("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear")
            Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears = MyBase.Columns("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears")
            Me.columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear = MyBase.Columns("InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear")
            Me.columnLiabilitiesCurrentDisclosures = MyBase.Columns("LiabilitiesCurrentDisclosures")
            Me.columnCollateralLiabilitiesCurrentDisclosures = MyBase.Columns("CollateralLiabilitiesCurrentDisclosures")
            Me.columnContingentLiabilitiesDisclosures = MyBase.Columns("ContingentLiabilitiesDisclosures")
            Me.columnContingentLiabilitiesGroupDisclosures = MyBase.Columns("ContingentLiabilitiesGroupDisclosures")
            Me.columnRentContracts = MyBase.Columns("RentContracts")
            Me.columnDeliveredWarrenties = MyBase.Columns("DeliveredWarrenties")
            Me.columnContractsOperatingLease = MyBase.Columns("ContractsOperatingLease")
            Me.columnNumberOperatingLeaseContracts = MyBase.Columns("NumberOperatingLeaseContracts")
            Me.columnCapitalCommitment = MyBase.Columns("CapitalCommitment")
            Me.columnOtherContingentLiabilities = MyBase.Columns("OtherContingentLiabilities")
            Me.columnFinancialInstrumentsFairValueDisclosures = MyBase.Columns("FinancialInstrumentsFairValueDisclosures")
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
