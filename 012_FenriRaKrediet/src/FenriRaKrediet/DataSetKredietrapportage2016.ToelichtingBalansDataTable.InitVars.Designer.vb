Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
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
                    ByVal IntangibleAssetsLimitedOwnership As String,  _
                    ByVal PropertyPlantEquipmentDisclosure As String,  _
                    ByVal PropertyPlantEquipmentLimitedOwnership As String,  _
                    ByVal ConstructionInProgress As String,  _
                    ByVal PrepaymentsOfPropertyPlantAndEquipment As String,  _
                    ByVal PurchasePropertyPlantAndEquipment As String,  _
                    ByVal ReplacementPurchasePropertyPlantAndEquipment As String,  _
                    ByVal ExpansionPurchasePropertyPlantAndEquipment As String,  _
                    ByVal FinancialAssetsDisclosure As String,  _
                    ByVal ParticipatingInterestsDisclosure As String,  _
                    ByVal SecuritiesListed As String,  _
                    ByVal SecuritiesNonListed As String,  _
                    ByVal ConstructionContractsDisclosure As String,  _
                    ByVal InventoriesDisclosure As String,  _
                    ByVal ProvisionUnmarketableInventories As String,  _
                    ByVal InventoriesInterestCapitalisedDuringPeriod As String,  _
                    ByVal ReceivablesDisclosure As String,  _
                    ByVal ReceivablesMaturityExceedingOneYearDisclosure As String,  _
                    ByVal AccruedIncomeDisclosure As String,  _
                    ByVal TradeReceivablesNominal As String,  _
                    ByVal TradeReceivablesIntercompany As String,  _
                    ByVal TradeReceivablesProvisionBadDebts As String,  _
                    ByVal SecuritiesDisclosure As String,  _
                    ByVal CashAndCashEquivalentsDisclosure As String,  _
                    ByVal EquityDisclosure As String,  _
                    ByVal EquityWithheldPartResult As String,  _
                    ByVal NonControllingInterestDisclosure As String,  _
                    ByVal EquityGroupDisclosure As String,  _
                    ByVal OrdinaryShares As String,  _
                    ByVal PriorityShares As String,  _
                    ByVal PreferentShares As String,  _
                    ByVal DividendExceptParticipatingInterestDividend As String,  _
                    ByVal PrivateIntakesNaturalPersons As String,  _
                    ByVal PrivateDepositesNaturalPersons As String,  _
                    ByVal ProvisionsDisclosure As String,  _
                    ByVal OperationalProvisionsOther As String,  _
                    ByVal NotOperationalProvisionsOther As String,  _
                    ByVal LiabilitiesNonCurrentDisclosure As String,  _
                    ByVal LiabilitiesCurrentDisclosure As String,  _
                    ByVal ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As String,  _
                    ByVal CurrentAccountShareholdersParticipatingInterests As String,  _
                    ByVal ShortTermPartLongTermPayablesGroupCompanies As String,  _
                    ByVal CurrentAccountGroupCompanies As String,  _
                    ByVal ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As String,  _
                    ByVal CurrentAccountOtherRelatedParties As String,  _
                    ByVal ShortTermPartLongTermPayablesCreditInstitutions As String,  _
                    ByVal CurrentAccountCreditInstitutions As String,  _
                    ByVal FinancialInstrumentsDisclosure As String,  _
                    ByVal ContingentLiabilitiesDisclosure As String,  _
                    ByVal ContingentLiabilitiesLiabilityClaim As String,  _
                    ByVal ContingentLiabilitiesPurchaseCommitments As String,  _
                    ByVal ContingentLiabilitiesGuarantees As String,  _
                    ByVal InventoriesPurchaseCommitments As String,  _
                    ByVal ArrangementsNotCompletedDisclosure As String,  _
                    ByVal DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As String,  _
                    ByVal RentalObligationDisclosure As String,  _
                    ByVal RentContracts As String,  _
                    ByVal OperatingLeasesCommitmentsDisclosure As String,  _
                    ByVal ContractsOperatingLease As String,  _
                    ByVal NumberOperatingLeaseContracts As String,  _
                    ByVal MultiannualFinancialLiabilitiesOtherDisclosure As String,  _
                    ByVal ContingentAssetsDisclosure As String,  _
                    ByVal ContingentLiabilitiesOther As String,  _
                    ByVal TradeReceivablesThirtyDays As String,  _
                    ByVal TradeReceivablesSixtyDays As String,  _
                    ByVal TradeReceivablesNinetyDays As String,  _
                    ByVal TradeReceivablesAboveNinetyDays As String,  _
                    ByVal TradePayablesThirtyDays As String,  _
                    ByVal TradePayablesSixtyDays As String,  _
                    ByVal TradePayablesNinetyDays As String,  _
                    ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansRow
            Dim rowvirtualPMdtToelichtingBalansRow As virtualPMdtToelichtingBalansRow = CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosure, IntangibleAssetsLimitedOwnership, PropertyPlantEquipmentDisclosure, PropertyPlantEquipmentLimitedOwnership, ConstructionInProgress, PrepaymentsOfPropertyPlantAndEquipment, PurchasePropertyPlantAndEquipment, ReplacementPurchasePropertyPlantAndEquipment, ExpansionPurchasePropertyPlantAndEquipment, FinancialAssetsDisclosure, ParticipatingInterestsDisclosure, SecuritiesListed, SecuritiesNonListed, ConstructionContractsDisclosure, InventoriesDisclosure, ProvisionUnmarketableInventories, InventoriesInterestCapitalisedDuringPeriod, ReceivablesDisclosure, ReceivablesMaturityExceedingOneYearDisclosure, AccruedIncomeDisclosure, TradeReceivablesNominal, TradeReceivablesIntercompany, TradeReceivablesProvisionBadDebts, SecuritiesDisclosure, CashAndCashEquivalentsDisclosure, EquityDisclosure, EquityWithheldPartResult, NonControllingInterestDisclosure, EquityGroupDisclosure, OrdinaryShares, PriorityShares, PreferentShares, DividendExceptParticipatingInterestDividend, PrivateIntakesNaturalPersons, PrivateDepositesNaturalPersons, ProvisionsDisclosure, OperationalProvisionsOther, NotOperationalProvisionsOther, LiabilitiesNonCurrentDisclosure, LiabilitiesCurrentDisclosure, ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent, CurrentAccountShareholdersParticipatingInterests, ShortTermPartLongTermPayablesGroupCompanies, CurrentAccountGroupCompanies, ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent, CurrentAccountOtherRelatedParties, ShortTermPartLongTermPayablesCreditInstitutions, CurrentAccountCreditInstitutions, FinancialInstrumentsDisclosure, ContingentLiabilitiesDisclosure, ContingentLiabilitiesLiabilityClaim, ContingentLiabilitiesPurchaseCommitments, ContingentLiabilitiesGuarantees, InventoriesPurchaseCommitments, ArrangementsNotCompletedDisclosure, DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure, RentalObligationDisclosure, RentContracts, OperatingLeasesCommitmentsDisclosure, ContractsOperatingLease, NumberOperatingLeaseContracts, MultiannualFinancialLiabilitiesOtherDisclosure, ContingentAssetsDisclosure, ContingentLiabilitiesOther, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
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
            Return New DataSetKredietrapportage2016.virtualPMdtToelichtingBalansDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnIntangibleAssetsDisclosure = MyBase.Columns("IntangibleAssetsDisclosure")
            Me.columnIntangibleAssetsLimitedOwnership = MyBase.Columns("IntangibleAssetsLimitedOwnership")
            Me.columnPropertyPlantEquipmentDisclosure = MyBase.Columns("PropertyPlantEquipmentDisclosure")
            Me.columnPropertyPlantEquipmentLimitedOwnership = MyBase.Columns("PropertyPlantEquipmentLimitedOwnership")
            Me.columnConstructionInProgress = MyBase.Columns("ConstructionInProgress")
            Me.columnPrepaymentsOfPropertyPlantAndEquipment = MyBase.Columns("PrepaymentsOfPropertyPlantAndEquipment")
            Me.columnPurchasePropertyPlantAndEquipment = MyBase.Columns("PurchasePropertyPlantAndEquipment")
            Me.columnReplacementPurchasePropertyPlantAndEquipment = MyBase.Columns("ReplacementPurchasePropertyPlantAndEquipment")
            Me.columnExpansionPurchasePropertyPlantAndEquipment = MyBase.Columns("ExpansionPurchasePropertyPlantAndEquipment")
            Me.columnFinancialAssetsDisclosure = MyBase.Columns("FinancialAssetsDisclosure")
            Me.columnParticipatingInterestsDisclosure = MyBase.Columns("ParticipatingInterestsDisclosure")
            Me.columnSecuritiesListed = MyBase.Columns("SecuritiesListed")
            Me.columnSecuritiesNonListed = MyBase.Columns("SecuritiesNonListed")
            Me.columnConstructionContractsDisclosure = MyBase.Columns("ConstructionContractsDisclosure")
            Me.columnInventoriesDisclosure = MyBase.Columns("InventoriesDisclosure")
            Me.columnProvisionUnmarketableInventories = MyBase.Columns("ProvisionUnmarketableInventories")
            Me.columnInventoriesInterestCapitalisedDuringPeriod = MyBase.Columns("InventoriesInterestCapitalisedDuringPeriod")
            Me.columnReceivablesDisclosure = MyBase.Columns("ReceivablesDisclosure")
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = MyBase.Columns("ReceivablesMaturityExceedingOneYearDisclosure")
            Me.columnAccruedIncomeDisclosure = MyBase.Columns("AccruedIncomeDisclosure")
            Me.columnTradeReceivablesNominal = MyBase.Columns("TradeReceivablesNominal")
            Me.columnTradeReceivablesIntercompany = MyBase.Columns("TradeReceivablesIntercompany")
            Me.columnTradeReceivablesProvisionBadDebts = MyBase.Columns("TradeReceivablesProvisionBadDebts")
            Me.columnSecuritiesDisclosure = MyBase.Columns("SecuritiesDisclosure")
            Me.columnCashAndCashEquivalentsDisclosure = MyBase.Columns("CashAndCashEquivalentsDisclosure")
            Me.columnEquityDisclosure = MyBase.Columns("EquityDisclosure")
            Me.columnEquityWithheldPartResult = MyBase.Columns("EquityWithheldPartResult")
            Me.columnNonControllingInterestDisclosure = MyBase.Columns("NoncontrollingInterestDisclosure")
            Me.columnEquityGroupDisclosure = MyBase.Columns("EquityGroupDisclosure")
            Me.columnOrdinaryShares = MyBase.Columns("OrdinaryShares")
            Me.columnPriorityShares = MyBase.Columns("PriorityShares")
            Me.columnPreferentShares = MyBase.Columns("PreferentShares")
            Me.columnDividendExceptParticipatingInterestDividend = MyBase.Columns("DividendExceptParticipatingInterestDividend")
            Me.columnPrivateIntakesNaturalPersons = MyBase.Columns("PrivateIntakesNaturalPersons")
            Me.columnPrivateDepositesNaturalPersons = MyBase.Columns("PrivateDepositesNaturalPersons")
            Me.columnProvisionsDisclosure = MyBase.Columns("ProvisionsDisclosure")
            Me.columnOperationalProvisionsOther = MyBase.Columns("OperationalProvisionsOther")
            Me.columnNotOperationalProvisionsOther = MyBase.Columns("NotOperationalProvisionsOther")
            Me.columnLiabilitiesNonCurrentDisclosure = MyBase.Columns("LiabilitiesNoncurrentDisclosure")
            Me.columnLiabilitiesCurrentDisclosure = MyBase.Columns("LiabilitiesCurrentDisclosure")
            Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent = MyBase.Columns("ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent")
            Me.columnCurrentAccountShareholdersParticipatingInterests = MyBase.Columns("CurrentAccountShareholdersParticipatingInterests")
            Me.columnShortTermPartLongTermPayablesGroupCompanies = MyBase.Columns("ShortTermPartLongTermPayablesGroupCompanies")
            Me.columnCurrentAccountGroupCompanies = MyBase.Columns("CurrentAccountGroupCompanies")
            Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent = MyBase.Columns("ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent")
            Me.columnCurrentAccountOtherRelatedParties = MyBase.Columns("CurrentAccountOtherRelatedParties")
            Me.columnShortTermPartLongTermPayablesCreditInstitutions = MyBase.Columns("ShortTermPartLongTermPayablesCreditInstitutions")
            Me.columnCurrentAccountCreditInstitutions = MyBase.Columns("CurrentAccountCreditInstitutions")
            Me.columnFinancialInstrumentsDisclosure = MyBase.Columns("FinancialInstrumentsDisclosure")
            Me.columnContingentLiabilitiesDisclosure = MyBase.Columns("ContingentLiabilitiesDisclosure")
            Me.columnContingentLiabilitiesLiabilityClaim = MyBase.Columns("ContingentLiabilitiesLiabilityClaim")
            Me.columnContingentLiabilitiesPurchaseCommitments = MyBase.Columns("ContingentLiabilitiesPurchaseCommitments")
            Me.columnContingentLiabilitiesGuarantees = MyBase.Columns("ContingentLiabilitiesGuarantees")
            Me.columnInventoriesPurchaseCommitments = MyBase.Columns("InventoriesPurchaseCommitments")
            Me.columnArrangementsNotCompletedDisclosure = MyBase.Columns("ArrangementsNotCompletedDisclosure")
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = MyBase.Columns("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure")
            Me.columnRentalObligationDisclosure = MyBase.Columns("RentalObligationDisclosure")
            Me.columnRentContracts = MyBase.Columns("RentContracts")
            Me.columnOperatingLeasesCommitmentsDisclosure = MyBase.Columns("OperatingLeasesCommitmentsDisclosure")
            Me.columnContractsOperatingLease = MyBase.Columns("ContractsOperatingLease")
            Me.columnNumberOperatingLeaseContracts = MyBase.Columns("NumberOperatingLeaseContracts")
            Me.columnMultiannualFinancialLiabilitiesOtherDisclosure = MyBase.Columns("MultiannualFinancialLiabilitiesOtherDisclosure")
            Me.columnContingentAssetsDisclosure = MyBase.Columns("ContingentAssetsDisclosure")
            Me.columnContingentLiabilitiesOther = MyBase.Columns("ContingentLiabilitiesOther")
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
