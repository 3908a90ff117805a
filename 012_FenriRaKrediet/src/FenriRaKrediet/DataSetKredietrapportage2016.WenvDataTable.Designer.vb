Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvRow)
        
        Private columnNetRevenue As Global.System.Data.DataColumn
        
        Private columnChangesConstructionContracts As Global.System.Data.DataColumn
        
        Private columnChangesInventoriesWorkInProgress As Global.System.Data.DataColumn
        
        Private columnCapitalisedProductionCosts As Global.System.Data.DataColumn
        
        Private columnOperatingIncomeOther As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusiness As Global.System.Data.DataColumn
        
        Private columnOperatingIncome As Global.System.Data.DataColumn
        
        Private columnCostsRawMaterialsConsumables As Global.System.Data.DataColumn
        
        Private columnWagesSalariesSocialSecurityCharges As Global.System.Data.DataColumn
        
        Private columnCostsOutsourcedWorkOtherExternalExpenses As Global.System.Data.DataColumn
        
        Private columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnChangesInValueIntangibleAssetsPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnImpairmentCurrentAssets As Global.System.Data.DataColumn
        
        Private columnOperatingExpensesOther As Global.System.Data.DataColumn
        
        Private columnOperatingExpenses As Global.System.Data.DataColumn
        
        Private columnOperatingResult As Global.System.Data.DataColumn
        
        Private columnIncomeReceivablesNonCurrentSecurities As Global.System.Data.DataColumn
        
        Private columnInvestmentPropertiesRevaluations As Global.System.Data.DataColumn
        
        Private columnRevaluationReserveRelease As Global.System.Data.DataColumn
        
        Private columnGovernmentGrants As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncome As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnChangesValueFinancialAssetsSecurities As Global.System.Data.DataColumn
        
        Private columnForeignCurrencyExchangeDifferences As Global.System.Data.DataColumn
        
        Private columnResultBeforeTaxOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnShareInResultsPartners As Global.System.Data.DataColumn
        
        Private columnShareInResultsParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnResultAfterTax As Global.System.Data.DataColumn
        
        Private columnResultAttributableNonControllingInterest As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTax As Global.System.Data.DataColumn
        
        Private columnTotalResult As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvRowDeleted As virtualPMdtWenvRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtWenvRow(ByVal row As virtualPMdtWenvRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtWenvRow( _
                    ByVal NetRevenue As String,  _
                    ByVal ChangesConstructionContracts As String,  _
                    ByVal ChangesInventoriesWorkInProgress As String,  _
                    ByVal CapitalisedProductionCosts As String,  _
                    ByVal OperatingIncomeOther As String,  _
                    ByVal PrivateUseOwnBusiness As String,  _
                    ByVal OperatingIncome As String,  _
                    ByVal CostsRawMaterialsConsumables As String,  _
                    ByVal WagesSalariesSocialSecurityCharges As String,  _
                    ByVal CostsOutsourcedWorkOtherExternalExpenses As String,  _
                    ByVal DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As String,  _
                    ByVal ChangesInValueIntangibleAssetsPropertyPlantEquipment As String,  _
                    ByVal ImpairmentCurrentAssets As String,  _
                    ByVal OperatingExpensesOther As String,  _
                    ByVal OperatingExpenses As String,  _
                    ByVal OperatingResult As String,  _
                    ByVal IncomeReceivablesNonCurrentSecurities As String,  _
                    ByVal InvestmentPropertiesRevaluations As String,  _
                    ByVal RevaluationReserveRelease As String,  _
                    ByVal GovernmentGrants As String,  _
                    ByVal InterestIncomeRelatedIncome As String,  _
                    ByVal InterestExpensesRelatedExpenses As String,  _
                    ByVal ChangesValueFinancialAssetsSecurities As String,  _
                    ByVal ForeignCurrencyExchangeDifferences As String,  _
                    ByVal ResultBeforeTaxOrdinaryActivities As String,  _
                    ByVal IncomeTaxExpenseOrdinaryActivities As String,  _
                    ByVal ShareInResultsPartners As String,  _
                    ByVal ShareInResultsParticipatingInterests As String,  _
                    ByVal ResultAfterTax As String,  _
                    ByVal ResultAttributableNonControllingInterest As String,  _
                    ByVal NetResultAfterTax As String,  _
                    ByVal TotalResult As String) As virtualPMdtWenvRow
            Dim rowvirtualPMdtWenvRow As virtualPMdtWenvRow = CType(Me.NewRow,virtualPMdtWenvRow)
            Dim columnValuesArray() As Object = New Object() {NetRevenue, ChangesConstructionContracts, ChangesInventoriesWorkInProgress, CapitalisedProductionCosts, OperatingIncomeOther, PrivateUseOwnBusiness, OperatingIncome, CostsRawMaterialsConsumables, WagesSalariesSocialSecurityCharges, CostsOutsourcedWorkOtherExternalExpenses, DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets, ChangesInValueIntangibleAssetsPropertyPlantEquipment, ImpairmentCurrentAssets, OperatingExpensesOther, OperatingExpenses, OperatingResult, IncomeReceivablesNonCurrentSecurities, InvestmentPropertiesRevaluations, RevaluationReserveRelease, GovernmentGrants, InterestIncomeRelatedIncome, InterestExpensesRelatedExpenses, ChangesValueFinancialAssetsSecurities, ForeignCurrencyExchangeDifferences, ResultBeforeTaxOrdinaryActivities, IncomeTaxExpenseOrdinaryActivities, ShareInResultsPartners, ShareInResultsParticipatingInterests, ResultAfterTax, ResultAttributableNonControllingInterest, NetResultAfterTax, TotalResult}
            rowvirtualPMdtWenvRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtWenvRow)
            Return rowvirtualPMdtWenvRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtWenvDataTable = CType(MyBase.Clone,virtualPMdtWenvDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtWenvDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNetRevenue = MyBase.Columns("NetRevenue")
            Me.columnChangesConstructionContracts = MyBase.Columns("ChangesConstructionContracts")
            Me.columnChangesInventoriesWorkInProgress = MyBase.Columns("ChangesInventoriesWorkInProgress")
            Me.columnCapitalisedProductionCosts = MyBase.Columns("CapitalisedProductionCosts")
            Me.columnOperatingIncomeOther = MyBase.Columns("OperatingIncomeOther")
            Me.columnPrivateUseOwnBusiness = MyBase.Columns("PrivateUseOwnBusiness")
            Me.columnOperatingIncome = MyBase.Columns("OperatingIncome")
            Me.columnCostsRawMaterialsConsumables = MyBase.Columns("CostsRawMaterialsConsumables")
            Me.columnWagesSalariesSocialSecurityCharges = MyBase.Columns("WagesSalariesSocialSecurityCharges")
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = MyBase.Columns("CostsOutsourcedWorkOtherExternalExpenses")
            Me.columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets = MyBase.Columns("DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets")
            Me.columnChangesInValueIntangibleAssetsPropertyPlantEquipment = MyBase.Columns("ChangesInValueIntangibleAssetsPropertyPlantEquipment")
            Me.columnImpairmentCurrentAssets = MyBase.Columns("ImpairmentCurrentAssets")
            Me.columnOperatingExpensesOther = MyBase.Columns("OperatingExpensesOther")
            Me.columnOperatingExpenses = MyBase.Columns("OperatingExpenses")
            Me.columnOperatingResult = MyBase.Columns("OperatingResult")
            Me.columnIncomeReceivablesNonCurrentSecurities = MyBase.Columns("IncomeReceivablesNoncurrentSecurities")
            Me.columnInvestmentPropertiesRevaluations = MyBase.Columns("InvestmentPropertiesRevaluations")
            Me.columnRevaluationReserveRelease = MyBase.Columns("RevaluationReserveRelease")
            Me.columnGovernmentGrants = MyBase.Columns("GovernmentGrants")
            Me.columnInterestIncomeRelatedIncome = MyBase.Columns("InterestIncomeRelatedIncome")
            Me.columnInterestExpensesRelatedExpenses = MyBase.Columns("InterestExpensesRelatedExpenses")
            Me.columnChangesValueFinancialAssetsSecurities = MyBase.Columns("ChangesValueFinancialAssetsSecurities")
            Me.columnForeignCurrencyExchangeDifferences = MyBase.Columns("ForeignCurrencyExchangeDifferences")
            Me.columnResultBeforeTaxOrdinaryActivities = MyBase.Columns("ResultBeforeTaxOrdinaryActivities")
            Me.columnIncomeTaxExpenseOrdinaryActivities = MyBase.Columns("IncomeTaxExpenseOrdinaryActivities")
            Me.columnShareInResultsPartners = MyBase.Columns("ShareInResultsPartners")
            Me.columnShareInResultsParticipatingInterests = MyBase.Columns("ShareInResultsParticipatingInterests")
            Me.columnResultAfterTax = MyBase.Columns("ResultAfterTax")
            Me.columnResultAttributableNonControllingInterest = MyBase.Columns("ResultAttributableNoncontrollingInterest")
            Me.columnNetResultAfterTax = MyBase.Columns("NetResultAfterTax")
            Me.columnTotalResult = MyBase.Columns("TotalResult")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnNetRevenue = New Global.System.Data.DataColumn("NetRevenue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetRevenue)
            Me.columnChangesConstructionContracts = New Global.System.Data.DataColumn("ChangesConstructionContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesConstructionContracts)
            Me.columnChangesInventoriesWorkInProgress = New Global.System.Data.DataColumn("ChangesInventoriesWorkInProgress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInventoriesWorkInProgress)
            Me.columnCapitalisedProductionCosts = New Global.System.Data.DataColumn("CapitalisedProductionCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalisedProductionCosts)
            Me.columnOperatingIncomeOther = New Global.System.Data.DataColumn("OperatingIncomeOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncomeOther)
            Me.columnPrivateUseOwnBusiness = New Global.System.Data.DataColumn("PrivateUseOwnBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateUseOwnBusiness)
            Me.columnOperatingIncome = New Global.System.Data.DataColumn("OperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncome)
            Me.columnCostsRawMaterialsConsumables = New Global.System.Data.DataColumn("CostsRawMaterialsConsumables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsRawMaterialsConsumables)
            Me.columnWagesSalariesSocialSecurityCharges = New Global.System.Data.DataColumn("WagesSalariesSocialSecurityCharges", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesSalariesSocialSecurityCharges)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = New Global.System.Data.DataColumn("CostsOutsourcedWorkOtherExternalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsOutsourcedWorkOtherExternalExpenses)
            Me.columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets = New Global.System.Data.DataColumn("DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets)
            Me.columnChangesInValueIntangibleAssetsPropertyPlantEquipment = New Global.System.Data.DataColumn("ChangesInValueIntangibleAssetsPropertyPlantEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInValueIntangibleAssetsPropertyPlantEquipment)
            Me.columnImpairmentCurrentAssets = New Global.System.Data.DataColumn("ImpairmentCurrentAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentCurrentAssets)
            Me.columnOperatingExpensesOther = New Global.System.Data.DataColumn("OperatingExpensesOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpensesOther)
            Me.columnOperatingExpenses = New Global.System.Data.DataColumn("OperatingExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpenses)
            Me.columnOperatingResult = New Global.System.Data.DataColumn("OperatingResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingResult)
            Me.columnIncomeReceivablesNonCurrentSecurities = New Global.System.Data.DataColumn("IncomeReceivablesNoncurrentSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnIncomeReceivablesNonCurrentSecurities.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "IncomeReceivablesNonCurrentSecurities")
            Me.columnIncomeReceivablesNonCurrentSecurities.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "IncomeReceivablesNonCurrentSecuritiesColumn")
            Me.columnIncomeReceivablesNonCurrentSecurities.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnIncomeReceivablesNonCurrentSecurities")
            Me.columnIncomeReceivablesNonCurrentSecurities.ExtendedProperties.Add("Generator_UserColumnName", "IncomeReceivablesNoncurrentSecurities")
            MyBase.Columns.Add(Me.columnIncomeReceivablesNonCurrentSecurities)
            Me.columnInvestmentPropertiesRevaluations = New Global.System.Data.DataColumn("InvestmentPropertiesRevaluations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvestmentPropertiesRevaluations)
            Me.columnRevaluationReserveRelease = New Global.System.Data.DataColumn("RevaluationReserveRelease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevaluationReserveRelease)
            Me.columnGovernmentGrants = New Global.System.Data.DataColumn("GovernmentGrants", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGovernmentGrants)
            Me.columnInterestIncomeRelatedIncome = New Global.System.Data.DataColumn("InterestIncomeRelatedIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncome)
            Me.columnInterestExpensesRelatedExpenses = New Global.System.Data.DataColumn("InterestExpensesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpenses)
            Me.columnChangesValueFinancialAssetsSecurities = New Global.System.Data.DataColumn("ChangesValueFinancialAssetsSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesValueFinancialAssetsSecurities)
            Me.columnForeignCurrencyExchangeDifferences = New Global.System.Data.DataColumn("ForeignCurrencyExchangeDifferences", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForeignCurrencyExchangeDifferences)
            Me.columnResultBeforeTaxOrdinaryActivities = New Global.System.Data.DataColumn("ResultBeforeTaxOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultBeforeTaxOrdinaryActivities)
            Me.columnIncomeTaxExpenseOrdinaryActivities = New Global.System.Data.DataColumn("IncomeTaxExpenseOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseOrdinaryActivities)
            Me.columnShareInResultsPartners = New Global.System.Data.DataColumn("ShareInResultsPartners", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsPartners)
            Me.columnShareInResultsParticipatingInterests = New Global.System.Data.DataColumn("ShareInResultsParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsParticipatingInterests)
            Me.columnResultAfterTax = New Global.System.Data.DataColumn("ResultAfterTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTax)
            Me.columnResultAttributableNonControllingInterest = New Global.System.Data.DataColumn("ResultAttributableNoncontrollingInterest", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnResultAttributableNonControllingInterest.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "ResultAttributableNonControllingInterest")
            Me.columnResultAttributableNonControllingInterest.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ResultAttributableNonControllingInterestColumn")
            Me.columnResultAttributableNonControllingInterest.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnResultAttributableNonControllingInterest")
            Me.columnResultAttributableNonControllingInterest.ExtendedProperties.Add("Generator_UserColumnName", "ResultAttributableNoncontrollingInterest")
            MyBase.Columns.Add(Me.columnResultAttributableNonControllingInterest)
            Me.columnNetResultAfterTax = New Global.System.Data.DataColumn("NetResultAfterTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetResultAfterTax)
            Me.columnTotalResult = New Global.System.Data.DataColumn("TotalResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalResult)
            Me.columnNetRevenue.DefaultValue = CType("0",String)
            Me.columnChangesConstructionContracts.DefaultValue = CType("0",String)
            Me.columnChangesInventoriesWorkInProgress.DefaultValue = CType("0",String)
            Me.columnCapitalisedProductionCosts.DefaultValue = CType("0",String)
            Me.columnOperatingIncomeOther.DefaultValue = CType("0",String)
            Me.columnPrivateUseOwnBusiness.DefaultValue = CType("0",String)
            Me.columnOperatingIncome.DefaultValue = CType("0",String)
            Me.columnCostsRawMaterialsConsumables.DefaultValue = CType("0",String)
            Me.columnWagesSalariesSocialSecurityCharges.DefaultValue = CType("0",String)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses.DefaultValue = CType("0",String)
            Me.columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnChangesInValueIntangibleAssetsPropertyPlantEquipment.DefaultValue = CType("0",String)
            Me.columnImpairmentCurrentAssets.DefaultValue = CType("0",String)
            Me.columnOperatingExpensesOther.DefaultValue = CType("0",String)
            Me.columnOperatingExpenses.DefaultValue = CType("0",String)
            Me.columnOperatingResult.DefaultValue = CType("0",String)
            Me.columnIncomeReceivablesNonCurrentSecurities.DefaultValue = CType("0",String)
            Me.columnInvestmentPropertiesRevaluations.DefaultValue = CType("0",String)
            Me.columnRevaluationReserveRelease.DefaultValue = CType("0",String)
            Me.columnGovernmentGrants.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnChangesValueFinancialAssetsSecurities.DefaultValue = CType("0",String)
            Me.columnForeignCurrencyExchangeDifferences.DefaultValue = CType("0",String)
            Me.columnResultBeforeTaxOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnIncomeTaxExpenseOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnShareInResultsPartners.DefaultValue = CType("0",String)
            Me.columnShareInResultsParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnResultAfterTax.DefaultValue = CType("0",String)
            Me.columnResultAttributableNonControllingInterest.DefaultValue = CType("0",String)
            Me.columnNetResultAfterTax.DefaultValue = CType("0",String)
            Me.columnTotalResult.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtWenvRow() As virtualPMdtWenvRow
            Return CType(Me.NewRow,virtualPMdtWenvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtWenvRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtWenvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtWenvRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvRowChanged(Me, New virtualPMdtWenvRowChangeEvent(CType(e.Row,virtualPMdtWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtWenvRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvRowChanging(Me, New virtualPMdtWenvRowChangeEvent(CType(e.Row,virtualPMdtWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtWenvRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvRowDeleted(Me, New virtualPMdtWenvRowChangeEvent(CType(e.Row,virtualPMdtWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtWenvRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvRowDeleting(Me, New virtualPMdtWenvRowChangeEvent(CType(e.Row,virtualPMdtWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtWenvRow(ByVal row As virtualPMdtWenvRow)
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
            attribute2.FixedValue = "virtualPMdtWenvDataTable"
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
