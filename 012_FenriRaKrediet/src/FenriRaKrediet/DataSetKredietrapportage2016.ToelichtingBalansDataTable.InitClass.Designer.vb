Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnIntangibleAssetsDisclosure = New Global.System.Data.DataColumn("IntangibleAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsDisclosure)
            Me.columnIntangibleAssetsLimitedOwnership = New Global.System.Data.DataColumn("IntangibleAssetsLimitedOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsLimitedOwnership)
            Me.columnPropertyPlantEquipmentDisclosure = New Global.System.Data.DataColumn("PropertyPlantEquipmentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentDisclosure)
            Me.columnPropertyPlantEquipmentLimitedOwnership = New Global.System.Data.DataColumn("PropertyPlantEquipmentLimitedOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentLimitedOwnership)
            Me.columnConstructionInProgress = New Global.System.Data.DataColumn("ConstructionInProgress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionInProgress)
            Me.columnPrepaymentsOfPropertyPlantAndEquipment = New Global.System.Data.DataColumn("PrepaymentsOfPropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrepaymentsOfPropertyPlantAndEquipment)
            Me.columnPurchasePropertyPlantAndEquipment = New Global.System.Data.DataColumn("PurchasePropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchasePropertyPlantAndEquipment)
            Me.columnReplacementPurchasePropertyPlantAndEquipment = New Global.System.Data.DataColumn("ReplacementPurchasePropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReplacementPurchasePropertyPlantAndEquipment)
            Me.columnExpansionPurchasePropertyPlantAndEquipment = New Global.System.Data.DataColumn("ExpansionPurchasePropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpansionPurchasePropertyPlantAndEquipment)
            Me.columnFinancialAssetsDisclosure = New Global.System.Data.DataColumn("FinancialAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialAssetsDisclosure)
            Me.columnParticipatingInterestsDisclosure = New Global.System.Data.DataColumn("ParticipatingInterestsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestsDisclosure)
            Me.columnSecuritiesListed = New Global.System.Data.DataColumn("SecuritiesListed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesListed)
            Me.columnSecuritiesNonListed = New Global.System.Data.DataColumn("SecuritiesNonListed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesNonListed)
            Me.columnConstructionContractsDisclosure = New Global.System.Data.DataColumn("ConstructionContractsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionContractsDisclosure)
            Me.columnInventoriesDisclosure = New Global.System.Data.DataColumn("InventoriesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesDisclosure)
            Me.columnProvisionUnmarketableInventories = New Global.System.Data.DataColumn("ProvisionUnmarketableInventories", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionUnmarketableInventories)
            Me.columnInventoriesInterestCapitalisedDuringPeriod = New Global.System.Data.DataColumn("InventoriesInterestCapitalisedDuringPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesInterestCapitalisedDuringPeriod)
            Me.columnReceivablesDisclosure = New Global.System.Data.DataColumn("ReceivablesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesDisclosure)
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = New Global.System.Data.DataColumn("ReceivablesMaturityExceedingOneYearDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesMaturityExceedingOneYearDisclosure)
            Me.columnAccruedIncomeDisclosure = New Global.System.Data.DataColumn("AccruedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccruedIncomeDisclosure)
            Me.columnTradeReceivablesNominal = New Global.System.Data.DataColumn("TradeReceivablesNominal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesNominal)
            Me.columnTradeReceivablesIntercompany = New Global.System.Data.DataColumn("TradeReceivablesIntercompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesIntercompany)
            Me.columnTradeReceivablesProvisionBadDebts = New Global.System.Data.DataColumn("TradeReceivablesProvisionBadDebts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesProvisionBadDebts)
            Me.columnSecuritiesDisclosure = New Global.System.Data.DataColumn("SecuritiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDisclosure)
            Me.columnCashAndCashEquivalentsDisclosure = New Global.System.Data.DataColumn("CashAndCashEquivalentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsDisclosure)
            Me.columnEquityDisclosure = New Global.System.Data.DataColumn("EquityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityDisclosure)
            Me.columnEquityWithheldPartResult = New Global.System.Data.DataColumn("EquityWithheldPartResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityWithheldPartResult)
            Me.columnNonControllingInterestDisclosure = New Global.System.Data.DataColumn("NoncontrollingInterestDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "NonControllingInterestDisclosure")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "NonControllingInterestDisclosureColumn")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnNonControllingInterestDisclosure")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_UserColumnName", "NoncontrollingInterestDisclosure")
            MyBase.Columns.Add(Me.columnNonControllingInterestDisclosure)
            Me.columnEquityGroupDisclosure = New Global.System.Data.DataColumn("EquityGroupDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityGroupDisclosure)
            Me.columnOrdinaryShares = New Global.System.Data.DataColumn("OrdinaryShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrdinaryShares)
            Me.columnPriorityShares = New Global.System.Data.DataColumn("PriorityShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriorityShares)
            Me.columnPreferentShares = New Global.System.Data.DataColumn("PreferentShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreferentShares)
            Me.columnDividendExceptParticipatingInterestDividend = New Global.System.Data.DataColumn("DividendExceptParticipatingInterestDividend", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDividendExceptParticipatingInterestDividend)
            Me.columnPrivateIntakesNaturalPersons = New Global.System.Data.DataColumn("PrivateIntakesNaturalPersons", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateIntakesNaturalPersons)
            Me.columnPrivateDepositesNaturalPersons = New Global.System.Data.DataColumn("PrivateDepositesNaturalPersons", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateDepositesNaturalPersons)
            Me.columnProvisionsDisclosure = New Global.System.Data.DataColumn("ProvisionsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsDisclosure)
            Me.columnOperationalProvisionsOther = New Global.System.Data.DataColumn("OperationalProvisionsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalProvisionsOther)
            Me.columnNotOperationalProvisionsOther = New Global.System.Data.DataColumn("NotOperationalProvisionsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotOperationalProvisionsOther)
            Me.columnLiabilitiesNonCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesNoncurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "LiabilitiesNonCurrentDisclosure")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "LiabilitiesNonCurrentDisclosureColumn")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnLiabilitiesNonCurrentDisclosure")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_UserColumnName", "LiabilitiesNoncurrentDisclosure")
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentDisclosure)
            Me.columnLiabilitiesCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentDisclosure)
            Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent = New Global.System.Data.DataColumn("ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent)
            Me.columnCurrentAccountShareholdersParticipatingInterests = New Global.System.Data.DataColumn("CurrentAccountShareholdersParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrentAccountShareholdersParticipatingInterests)
            Me.columnShortTermPartLongTermPayablesGroupCompanies = New Global.System.Data.DataColumn("ShortTermPartLongTermPayablesGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortTermPartLongTermPayablesGroupCompanies)
            Me.columnCurrentAccountGroupCompanies = New Global.System.Data.DataColumn("CurrentAccountGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrentAccountGroupCompanies)
            Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent = New Global.System.Data.DataColumn("ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent)
            Me.columnCurrentAccountOtherRelatedParties = New Global.System.Data.DataColumn("CurrentAccountOtherRelatedParties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrentAccountOtherRelatedParties)
            Me.columnShortTermPartLongTermPayablesCreditInstitutions = New Global.System.Data.DataColumn("ShortTermPartLongTermPayablesCreditInstitutions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortTermPartLongTermPayablesCreditInstitutions)
            Me.columnCurrentAccountCreditInstitutions = New Global.System.Data.DataColumn("CurrentAccountCreditInstitutions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrentAccountCreditInstitutions)
            Me.columnFinancialInstrumentsDisclosure = New Global.System.Data.DataColumn("FinancialInstrumentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsDisclosure)
            Me.columnContingentLiabilitiesDisclosure = New Global.System.Data.DataColumn("ContingentLiabilitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesDisclosure)
            Me.columnContingentLiabilitiesLiabilityClaim = New Global.System.Data.DataColumn("ContingentLiabilitiesLiabilityClaim", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesLiabilityClaim)
            Me.columnContingentLiabilitiesPurchaseCommitments = New Global.System.Data.DataColumn("ContingentLiabilitiesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesPurchaseCommitments)
            Me.columnContingentLiabilitiesGuarantees = New Global.System.Data.DataColumn("ContingentLiabilitiesGuarantees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuarantees)
            Me.columnInventoriesPurchaseCommitments = New Global.System.Data.DataColumn("InventoriesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPurchaseCommitments)
            Me.columnArrangementsNotCompletedDisclosure = New Global.System.Data.DataColumn("ArrangementsNotCompletedDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArrangementsNotCompletedDisclosure)
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = New Global.System.Data.DataColumn("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure)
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
            Me.columnMultiannualFinancialLiabilitiesOtherDisclosure = New Global.System.Data.DataColumn("MultiannualFinancialLiabilitiesOtherDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiannualFinancialLiabilitiesOtherDisclosure)
            Me.columnContingentAssetsDisclosure = New Global.System.Data.DataColumn("ContingentAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsDisclosure)
            Me.columnContingentLiabilitiesOther = New Global.System.Data.DataColumn("ContingentLiabilitiesOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesOther)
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
            Me.columnConstructionInProgress.DefaultValue = CType("0",String)
            Me.columnPrepaymentsOfPropertyPlantAndEquipment.DefaultValue = CType("0",String)
            Me.columnPurchasePropertyPlantAndEquipment.DefaultValue = CType("0",String)
            Me.columnReplacementPurchasePropertyPlantAndEquipment.DefaultValue = CType("0",String)
            Me.columnExpansionPurchasePropertyPlantAndEquipment.DefaultValue = CType("0",String)
            Me.columnSecuritiesListed.DefaultValue = CType("0",String)
            Me.columnSecuritiesNonListed.DefaultValue = CType("0",String)
            Me.columnProvisionUnmarketableInventories.DefaultValue = CType("0",String)
            Me.columnReceivablesMaturityExceedingOneYearDisclosure.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesNominal.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesIntercompany.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesProvisionBadDebts.DefaultValue = CType("0",String)
            Me.columnOrdinaryShares.DefaultValue = CType("0",String)
            Me.columnPriorityShares.DefaultValue = CType("0",String)
            Me.columnPreferentShares.DefaultValue = CType("0",String)
            Me.columnDividendExceptParticipatingInterestDividend.DefaultValue = CType("0",String)
            Me.columnPrivateIntakesNaturalPersons.DefaultValue = CType("0",String)
            Me.columnPrivateDepositesNaturalPersons.DefaultValue = CType("0",String)
            Me.columnOperationalProvisionsOther.DefaultValue = CType("0",String)
            Me.columnNotOperationalProvisionsOther.DefaultValue = CType("0",String)
            Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.DefaultValue = CType("0",String)
            Me.columnCurrentAccountShareholdersParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnShortTermPartLongTermPayablesGroupCompanies.DefaultValue = CType("0",String)
            Me.columnCurrentAccountGroupCompanies.DefaultValue = CType("0",String)
            Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.DefaultValue = CType("0",String)
            Me.columnCurrentAccountOtherRelatedParties.DefaultValue = CType("0",String)
            Me.columnShortTermPartLongTermPayablesCreditInstitutions.DefaultValue = CType("0",String)
            Me.columnCurrentAccountCreditInstitutions.DefaultValue = CType("0",String)
            Me.columnRentContracts.DefaultValue = CType("0",String)
            Me.columnContractsOperatingLease.DefaultValue = CType("0",String)
            Me.columnNumberOperatingLeaseContracts.DefaultValue = CType("0",String)
            Me.columnContingentLiabilitiesOther.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesThirtyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesSixtyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesNinetyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesAboveNinetyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesThirtyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesSixtyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesNinetyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesAboveNinetyDays.DefaultValue = CType("0",String)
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
            If (Not (Me.virtualPMdtToelichtingBalansRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansRowChanged(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansRowChanging(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansRowDeleted(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansRowDeleting(Me, New virtualPMdtToelichtingBalansRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansRow(ByVal row As virtualPMdtToelichtingBalansRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2016 = New DataSetKredietrapportage2016()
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansDataTable"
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
