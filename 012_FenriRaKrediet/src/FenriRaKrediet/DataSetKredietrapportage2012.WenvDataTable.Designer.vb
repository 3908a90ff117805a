Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvRowDeleting As virtualPMdtWenvRowChangeEventHandler
        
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
                    ByVal EmployeeBenefitsExpenses As String,  _
                    ByVal CostsOutsourcedWorkOtherExternalExpenses As String,  _
                    ByVal DepreciationTangibleAssetsAmortisationIntangibleAssets As String,  _
                    ByVal ChangesInValueIntangibleTangibleAssets As String,  _
                    ByVal ImpairmentCurrentAssets As String,  _
                    ByVal OperatingExpensesOther As String,  _
                    ByVal OperatingExpenses As String,  _
                    ByVal OperatingResult As String,  _
                    ByVal IncomeReceivablesNonCurrentSecurities As String,  _
                    ByVal InvestmentPropertyRevaluations As String,  _
                    ByVal RevaluationReserveRelease As String,  _
                    ByVal GovernmentGrants As String,  _
                    ByVal InterestIncomeRelatedIncome As String,  _
                    ByVal InterestExpensesRelatedExpenses As String,  _
                    ByVal ChangesValueReceivablesNoncurrentSecurities As String,  _
                    ByVal ForeignCurrencyExchangeDifferences As String,  _
                    ByVal ResultBeforeTaxOrdinaryActivities As String,  _
                    ByVal IncomeTaxExpenseOrdinaryActivities As String,  _
                    ByVal ShareInResultsPartners As String,  _
                    ByVal ShareInResultsParticipatingInterests As String,  _
                    ByVal ResultAfterTaxOrdinaryActivities As String,  _
                    ByVal ResultOrdinaryActivities As String,  _
                    ByVal ExtraordinaryIncome As String,  _
                    ByVal ExtraordinaryExpenses As String,  _
                    ByVal IncomeTaxExpenseExtraordinaryItems As String,  _
                    ByVal ResultAfterTaxExtraordinaryItems As String,  _
                    ByVal ResultExtraordinaryItems As String,  _
                    ByVal ResultAfterTax As String,  _
                    ByVal ResultAttributableNonControllingInterest As String,  _
                    ByVal NetResultAfterTax As String,  _
                    ByVal TotalResult As String) As virtualPMdtWenvRow
            Dim rowvirtualPMdtWenvRow As virtualPMdtWenvRow = CType(Me.NewRow,virtualPMdtWenvRow)
            Dim columnValuesArray() As Object = New Object() {NetRevenue, ChangesConstructionContracts, ChangesInventoriesWorkInProgress, CapitalisedProductionCosts, OperatingIncomeOther, PrivateUseOwnBusiness, OperatingIncome, CostsRawMaterialsConsumables, EmployeeBenefitsExpenses, CostsOutsourcedWorkOtherExternalExpenses, DepreciationTangibleAssetsAmortisationIntangibleAssets, ChangesInValueIntangibleTangibleAssets, ImpairmentCurrentAssets, OperatingExpensesOther, OperatingExpenses, OperatingResult, IncomeReceivablesNonCurrentSecurities, InvestmentPropertyRevaluations, RevaluationReserveRelease, GovernmentGrants, InterestIncomeRelatedIncome, InterestExpensesRelatedExpenses, ChangesValueReceivablesNoncurrentSecurities, ForeignCurrencyExchangeDifferences, ResultBeforeTaxOrdinaryActivities, IncomeTaxExpenseOrdinaryActivities, ShareInResultsPartners, ShareInResultsParticipatingInterests, ResultAfterTaxOrdinaryActivities, ResultOrdinaryActivities, ExtraordinaryIncome, ExtraordinaryExpenses, IncomeTaxExpenseExtraordinaryItems, ResultAfterTaxExtraordinaryItems, ResultExtraordinaryItems, ResultAfterTax, ResultAttributableNonControllingInterest, NetResultAfterTax, TotalResult}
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
            Me.columnEmployeeBenefitsExpenses = MyBase.Columns("EmployeeBenefitsExpenses")
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = MyBase.Columns("CostsOutsourcedWorkOtherExternalExpenses")
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets = MyBase.Columns("DepreciationTangibleAssetsAmortisationIntangibleAssets")
            Me.columnChangesInValueIntangibleTangibleAssets = MyBase.Columns("ChangesInValueIntangibleTangibleAssets")
            Me.columnImpairmentCurrentAssets = MyBase.Columns("ImpairmentCurrentAssets")
            Me.columnOperatingExpensesOther = MyBase.Columns("OperatingExpensesOther")
            Me.columnOperatingExpenses = MyBase.Columns("OperatingExpenses")
            Me.columnOperatingResult = MyBase.Columns("OperatingResult")
            Me.columnIncomeReceivablesNonCurrentSecurities = MyBase.Columns("IncomeReceivablesNoncurrentSecurities")
            Me.columnInvestmentPropertyRevaluations = MyBase.Columns("InvestmentPropertyRevaluations")
            Me.columnRevaluationReserveRelease = MyBase.Columns("RevaluationReserveRelease")
            Me.columnGovernmentGrants = MyBase.Columns("GovernmentGrants")
            Me.columnInterestIncomeRelatedIncome = MyBase.Columns("InterestIncomeRelatedIncome")
            Me.columnInterestExpensesRelatedExpenses = MyBase.Columns("InterestExpensesRelatedExpenses")
            Me.columnChangesValueReceivablesNoncurrentSecurities = MyBase.Columns("ChangesValueReceivablesNoncurrentSecurities")
            Me.columnForeignCurrencyExchangeDifferences = MyBase.Columns("ForeignCurrencyExchangeDifferences")
            Me.columnResultBeforeTaxOrdinaryActivities = MyBase.Columns("ResultBeforeTaxOrdinaryActivities")
            Me.columnIncomeTaxExpenseOrdinaryActivities = MyBase.Columns("IncomeTaxExpenseOrdinaryActivities")
            Me.columnShareInResultsPartners = MyBase.Columns("ShareInResultsPartners")
            Me.columnShareInResultsParticipatingInterests = MyBase.Columns("ShareInResultsParticipatingInterests")
            Me.columnResultAfterTaxOrdinaryActivities = MyBase.Columns("ResultAfterTaxOrdinaryActivities")
            Me.columnResultOrdinaryActivities = MyBase.Columns("ResultOrdinaryActivities")
            Me.columnExtraordinaryIncome = MyBase.Columns("ExtraordinaryIncome")
            Me.columnExtraordinaryExpenses = MyBase.Columns("ExtraordinaryExpenses")
            Me.columnIncomeTaxExpenseExtraordinaryItems = MyBase.Columns("IncomeTaxExpenseExtraordinaryItems")
            Me.columnResultAfterTaxExtraordinaryItems = MyBase.Columns("ResultAfterTaxExtraordinaryItems")
            Me.columnResultExtraordinaryItems = MyBase.Columns("ResultExtraordinaryItems")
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
            Me.columnEmployeeBenefitsExpenses = New Global.System.Data.DataColumn("EmployeeBenefitsExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeBenefitsExpenses)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = New Global.System.Data.DataColumn("CostsOutsourcedWorkOtherExternalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsOutsourcedWorkOtherExternalExpenses)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets = New Global.System.Data.DataColumn("DepreciationTangibleAssetsAmortisationIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets)
            Me.columnChangesInValueIntangibleTangibleAssets = New Global.System.Data.DataColumn("ChangesInValueIntangibleTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInValueIntangibleTangibleAssets)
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
            Me.columnInvestmentPropertyRevaluations = New Global.System.Data.DataColumn("InvestmentPropertyRevaluations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvestmentPropertyRevaluations)
            Me.columnRevaluationReserveRelease = New Global.System.Data.DataColumn("RevaluationReserveRelease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevaluationReserveRelease)
            Me.columnGovernmentGrants = New Global.System.Data.DataColumn("GovernmentGrants", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGovernmentGrants)
            Me.columnInterestIncomeRelatedIncome = New Global.System.Data.DataColumn("InterestIncomeRelatedIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncome)
            Me.columnInterestExpensesRelatedExpenses = New Global.System.Data.DataColumn("InterestExpensesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpenses)
            Me.columnChangesValueReceivablesNoncurrentSecurities = New Global.System.Data.DataColumn("ChangesValueReceivablesNoncurrentSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesValueReceivablesNoncurrentSecurities)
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
            Me.columnResultAfterTaxOrdinaryActivities = New Global.System.Data.DataColumn("ResultAfterTaxOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxOrdinaryActivities)
            Me.columnResultOrdinaryActivities = New Global.System.Data.DataColumn("ResultOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultOrdinaryActivities)
            Me.columnExtraordinaryIncome = New Global.System.Data.DataColumn("ExtraordinaryIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncome)
            Me.columnExtraordinaryExpenses = New Global.System.Data.DataColumn("ExtraordinaryExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryExpenses)
            Me.columnIncomeTaxExpenseExtraordinaryItems = New Global.System.Data.DataColumn("IncomeTaxExpenseExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseExtraordinaryItems)
            Me.columnResultAfterTaxExtraordinaryItems = New Global.System.Data.DataColumn("ResultAfterTaxExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxExtraordinaryItems)
            Me.columnResultExtraordinaryItems = New Global.System.Data.DataColumn("ResultExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultExtraordinaryItems)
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
            Me.columnEmployeeBenefitsExpenses.DefaultValue = CType("0",String)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses.DefaultValue = CType("0",String)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnChangesInValueIntangibleTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentCurrentAssets.DefaultValue = CType("0",String)
            Me.columnOperatingExpensesOther.DefaultValue = CType("0",String)
            Me.columnOperatingExpenses.DefaultValue = CType("0",String)
            Me.columnOperatingResult.DefaultValue = CType("0",String)
            Me.columnIncomeReceivablesNonCurrentSecurities.DefaultValue = CType("0",String)
            Me.columnInvestmentPropertyRevaluations.DefaultValue = CType("0",String)
            Me.columnRevaluationReserveRelease.DefaultValue = CType("0",String)
            Me.columnGovernmentGrants.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnChangesValueReceivablesNoncurrentSecurities.DefaultValue = CType("0",String)
            Me.columnForeignCurrencyExchangeDifferences.DefaultValue = CType("0",String)
            Me.columnResultBeforeTaxOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnIncomeTaxExpenseOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnShareInResultsPartners.DefaultValue = CType("0",String)
            Me.columnShareInResultsParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnResultAfterTaxOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnResultOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnExtraordinaryIncome.DefaultValue = CType("0",String)
            Me.columnExtraordinaryExpenses.DefaultValue = CType("0",String)
            Me.columnIncomeTaxExpenseExtraordinaryItems.DefaultValue = CType("0",String)
            Me.columnResultAfterTaxExtraordinaryItems.DefaultValue = CType("0",String)
            Me.columnResultExtraordinaryItems.DefaultValue = CType("0",String)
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
        
    End Class
    
End Class
End Namespace
