Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NetResultAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TotalResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalResult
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtWenvVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtWenvVorigePeriodeRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowChanging As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowChanged As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowDeleting As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowDeleted As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtWenvVorigePeriodeRow(ByVal row As virtualPMdtWenvVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtWenvVorigePeriodeRow(ByVal NetRevenue As String, ByVal ChangesInventoriesFinishedGoodsWorkProgress As String, ByVal CapitalisedProductionCosts As String, ByVal OtherOperatingIncome As String, ByVal PrivateUseOwnBusiness As String, ByVal OperatingIncome As String, ByVal CostsRawMaterialsConsumables As String, ByVal CostsOutsourcedWorkOtherExternalExpenses As String, ByVal WagesSalaries As String, ByVal SocialSecurityContributions As String, ByVal PensionCosts As String, ByVal DepreciationTangibleAssetsAmortisationIntangibleAssets As String, ByVal ImpairmentIntangibleAssetsTangibleAssets As String, ByVal ImpairmentCurrentAssets As String, ByVal OperatingExpensesOther As String, ByVal OperatingExpenses As String, ByVal OperatingResult As String, ByVal GrossMargin As String, ByVal IncomeReceivablesNonCurrentSecurities As String, ByVal InvestmentPropertyRevaluations As String, ByVal RevaluationReserveRelease As String, ByVal GovernmentGrants As String, ByVal InterestIncomeRelatedIncome As String, ByVal InterestExpensesRelatedExpenses As String, ByVal RevaluationFinancialAssetsSecurities As String, ByVal ResultBeforeTaxOrdinaryActivities As String, ByVal IncomeTaxExpenseOrdinaryActivities As String, ByVal ShareInResultsPartners As String, ByVal ShareInResultsParticipatingInterests As String, ByVal ResultAfterTaxOrdinaryActivities As String, ByVal ResultOrdinaryActivities As String, ByVal ExtraordinaryIncome As String, ByVal ExtraordinaryExpenses As String, ByVal IncomeTaxExpenseExtraordinaryItems As String, ByVal ResultAfterTaxExtraordinaryItems As String, ByVal ResultExtraordinaryItems As String, ByVal ResultAttributableNonControllingInterest As String, ByVal NetResultAfterTax As String, ByVal TotalResult As String) As virtualPMdtWenvVorigePeriodeRow
            Dim rowvirtualPMdtWenvVorigePeriodeRow As virtualPMdtWenvVorigePeriodeRow = CType(Me.NewRow,virtualPMdtWenvVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {NetRevenue, ChangesInventoriesFinishedGoodsWorkProgress, CapitalisedProductionCosts, OtherOperatingIncome, PrivateUseOwnBusiness, OperatingIncome, CostsRawMaterialsConsumables, CostsOutsourcedWorkOtherExternalExpenses, WagesSalaries, SocialSecurityContributions, PensionCosts, DepreciationTangibleAssetsAmortisationIntangibleAssets, ImpairmentIntangibleAssetsTangibleAssets, ImpairmentCurrentAssets, OperatingExpensesOther, OperatingExpenses, OperatingResult, GrossMargin, IncomeReceivablesNonCurrentSecurities, InvestmentPropertyRevaluations, RevaluationReserveRelease, GovernmentGrants, InterestIncomeRelatedIncome, InterestExpensesRelatedExpenses, RevaluationFinancialAssetsSecurities, ResultBeforeTaxOrdinaryActivities, IncomeTaxExpenseOrdinaryActivities, ShareInResultsPartners, ShareInResultsParticipatingInterests, ResultAfterTaxOrdinaryActivities, ResultOrdinaryActivities, ExtraordinaryIncome, ExtraordinaryExpenses, IncomeTaxExpenseExtraordinaryItems, ResultAfterTaxExtraordinaryItems, ResultExtraordinaryItems, ResultAttributableNonControllingInterest, NetResultAfterTax, TotalResult}
            rowvirtualPMdtWenvVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtWenvVorigePeriodeRow)
            Return rowvirtualPMdtWenvVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtWenvVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtWenvVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtWenvVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNetRevenue = MyBase.Columns("NetRevenue")
            Me.columnChangesInventoriesFinishedGoodsWorkProgress = MyBase.Columns("ChangesInventoriesFinishedGoodsWorkProgress")
            Me.columnCapitalisedProductionCosts = MyBase.Columns("CapitalisedProductionCosts")
            Me.columnOtherOperatingIncome = MyBase.Columns("OtherOperatingIncome")
            Me.columnPrivateUseOwnBusiness = MyBase.Columns("PrivateUseOwnBusiness")
            Me.columnOperatingIncome = MyBase.Columns("OperatingIncome")
            Me.columnCostsRawMaterialsConsumables = MyBase.Columns("CostsRawMaterialsConsumables")
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = MyBase.Columns("CostsOutsourcedWorkOtherExternalExpenses")
            Me.columnWagesSalaries = MyBase.Columns("WagesSalaries")
            Me.columnSocialSecurityContributions = MyBase.Columns("SocialSecurityContributions")
            Me.columnPensionCosts = MyBase.Columns("PensionCosts")
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets = MyBase.Columns("DepreciationTangibleAssetsAmortisationIntangibleAssets")
            Me.columnImpairmentIntangibleAssetsTangibleAssets = MyBase.Columns("ImpairmentIntangibleAssetsTangibleAssets")
            Me.columnImpairmentCurrentAssets = MyBase.Columns("ImpairmentCurrentAssets")
            Me.columnOperatingExpensesOther = MyBase.Columns("OperatingExpensesOther")
            Me.columnOperatingExpenses = MyBase.Columns("OperatingExpenses")
            Me.columnOperatingResult = MyBase.Columns("OperatingResult")
            Me.columnGrossMargin = MyBase.Columns("GrossMargin")
            Me.columnIncomeReceivablesNonCurrentSecurities = MyBase.Columns("IncomeReceivablesNonCurrentSecurities")
            Me.columnInvestmentPropertyRevaluations = MyBase.Columns("InvestmentPropertyRevaluations")
            Me.columnRevaluationReserveRelease = MyBase.Columns("RevaluationReserveRelease")
            Me.columnGovernmentGrants = MyBase.Columns("GovernmentGrants")
            Me.columnInterestIncomeRelatedIncome = MyBase.Columns("InterestIncomeRelatedIncome")
            Me.columnInterestExpensesRelatedExpenses = MyBase.Columns("InterestExpensesRelatedExpenses")
            Me.columnRevaluationFinancialAssetsSecurities = MyBase.Columns("RevaluationFinancialAssetsSecurities")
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
            Me.columnResultAttributableNonControllingInterest = MyBase.Columns("ResultAttributableNonControllingInterest")
            Me.columnNetResultAfterTax = MyBase.Columns("NetResultAfterTax")
            Me.columnTotalResult = MyBase.Columns("TotalResult")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnNetRevenue = New Global.System.Data.DataColumn("NetRevenue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetRevenue)
            Me.columnChangesInventoriesFinishedGoodsWorkProgress = New Global.System.Data.DataColumn("ChangesInventoriesFinishedGoodsWorkProgress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInventoriesFinishedGoodsWorkProgress)
            Me.columnCapitalisedProductionCosts = New Global.System.Data.DataColumn("CapitalisedProductionCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalisedProductionCosts)
            Me.columnOtherOperatingIncome = New Global.System.Data.DataColumn("OtherOperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingIncome)
            Me.columnPrivateUseOwnBusiness = New Global.System.Data.DataColumn("PrivateUseOwnBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateUseOwnBusiness)
            Me.columnOperatingIncome = New Global.System.Data.DataColumn("OperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncome)
            Me.columnCostsRawMaterialsConsumables = New Global.System.Data.DataColumn("CostsRawMaterialsConsumables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsRawMaterialsConsumables)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = New Global.System.Data.DataColumn("CostsOutsourcedWorkOtherExternalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsOutsourcedWorkOtherExternalExpenses)
            Me.columnWagesSalaries = New Global.System.Data.DataColumn("WagesSalaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesSalaries)
            Me.columnSocialSecurityContributions = New Global.System.Data.DataColumn("SocialSecurityContributions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSocialSecurityContributions)
            Me.columnPensionCosts = New Global.System.Data.DataColumn("PensionCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPensionCosts)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets = New Global.System.Data.DataColumn("DepreciationTangibleAssetsAmortisationIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets)
            Me.columnImpairmentIntangibleAssetsTangibleAssets = New Global.System.Data.DataColumn("ImpairmentIntangibleAssetsTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssetsTangibleAssets)
            Me.columnImpairmentCurrentAssets = New Global.System.Data.DataColumn("ImpairmentCurrentAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentCurrentAssets)
            Me.columnOperatingExpensesOther = New Global.System.Data.DataColumn("OperatingExpensesOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpensesOther)
            Me.columnOperatingExpenses = New Global.System.Data.DataColumn("OperatingExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpenses)
            Me.columnOperatingResult = New Global.System.Data.DataColumn("OperatingResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingResult)
            Me.columnGrossMargin = New Global.System.Data.DataColumn("GrossMargin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrossMargin)
            Me.columnIncomeReceivablesNonCurrentSecurities = New Global.System.Data.DataColumn("IncomeReceivablesNonCurrentSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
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
            Me.columnRevaluationFinancialAssetsSecurities = New Global.System.Data.DataColumn("RevaluationFinancialAssetsSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevaluationFinancialAssetsSecurities)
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
            Me.columnResultAttributableNonControllingInterest = New Global.System.Data.DataColumn("ResultAttributableNonControllingInterest", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAttributableNonControllingInterest)
            Me.columnNetResultAfterTax = New Global.System.Data.DataColumn("NetResultAfterTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetResultAfterTax)
            Me.columnTotalResult = New Global.System.Data.DataColumn("TotalResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalResult)
            Me.columnNetRevenue.DefaultValue = CType("0",String)
            Me.columnChangesInventoriesFinishedGoodsWorkProgress.DefaultValue = CType("0",String)
            Me.columnCapitalisedProductionCosts.DefaultValue = CType("0",String)
            Me.columnOtherOperatingIncome.DefaultValue = CType("0",String)
            Me.columnPrivateUseOwnBusiness.DefaultValue = CType("0",String)
            Me.columnOperatingIncome.DefaultValue = CType("0",String)
            Me.columnCostsRawMaterialsConsumables.DefaultValue = CType("0",String)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses.DefaultValue = CType("0",String)
            Me.columnWagesSalaries.DefaultValue = CType("0",String)
            Me.columnSocialSecurityContributions.DefaultValue = CType("0",String)
            Me.columnPensionCosts.DefaultValue = CType("0",String)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssetsTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentCurrentAssets.DefaultValue = CType("0",String)
            Me.columnOperatingExpensesOther.DefaultValue = CType("0",String)
            Me.columnOperatingExpenses.DefaultValue = CType("0",String)
            Me.columnOperatingResult.DefaultValue = CType("0",String)
            Me.columnGrossMargin.DefaultValue = CType("0",String)
            Me.columnIncomeReceivablesNonCurrentSecurities.DefaultValue = CType("0",String)
            Me.columnInvestmentPropertyRevaluations.DefaultValue = CType("0",String)
            Me.columnRevaluationReserveRelease.DefaultValue = CType("0",String)
            Me.columnGovernmentGrants.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnRevaluationFinancialAssetsSecurities.DefaultValue = CType("0",String)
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
            Me.columnResultAttributableNonControllingInterest.DefaultValue = CType("0",String)
            Me.columnNetResultAfterTax.DefaultValue = CType("0",String)
            Me.columnTotalResult.DefaultValue = CType("0",String)
        End Sub
        
    End Class
    
End Class
End Namespace
