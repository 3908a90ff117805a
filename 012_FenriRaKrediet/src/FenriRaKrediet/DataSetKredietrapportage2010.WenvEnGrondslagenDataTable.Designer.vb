Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function AddvirtualPMdtWenvRow( _
                    ByVal NetRevenue As String,  _
                    ByVal ChangesInventoriesFinishedGoodsWorkProgress As String,  _
                    ByVal CapitalisedProductionCosts As String,  _
                    ByVal OtherOperatingIncome As String,  _
                    ByVal PrivateUseOwnBusiness As String,  _
                    ByVal OperatingIncome As String,  _
                    ByVal CostsRawMaterials As String,  _
                    ByVal CostsOutsourcedWorkOtherExternalExpenses As String,  _
                    ByVal WagesSalaries As String,  _
                    ByVal SocialSecurityContributions As String,  _
                    ByVal PensionCosts As String,  _
                    ByVal DepreciationTangibleAssetsAmortisationIntangibleAssets As String,  _
                    ByVal ImpairmentIntangibleAssetsTangibleAssets As String,  _
                    ByVal ImpairmentCurrentAssets As String,  _
                    ByVal OtherOperatingExpenses As String,  _
                    ByVal OperatingExpenses As String,  _
                    ByVal OperatingResult As String,  _
                    ByVal GrossMargin As String,  _
                    ByVal IncomeSecuritiesReceivablesNonCurrent As String,  _
                    ByVal InvestmentPropertyRevaluations As String,  _
                    ByVal RevaluationReserveRelease As String,  _
                    ByVal GovernmentGrants As String,  _
                    ByVal InterestIncomeRelatedIncome As String,  _
                    ByVal InterestExpensesRelatedExpenses As String,  _
                    ByVal RevaluationFinancialAssetsSecurities As String,  _
                    ByVal ResultBeforeTaxOrdinaryActivities As String,  _
                    ByVal IncomeTaxExpenseOrdinaryActivities As String,  _
                    ByVal ShareInResultsSubsidiariesParticipatingInterests As String,  _
                    ByVal ResultAfterTaxOrdinaryActivities As String,  _
                    ByVal ResultOrdinaryActivities As String,  _
                    ByVal ExtraordinaryItemsIncome As String,  _
                    ByVal ExtraordinaryItemsExpenses As String,  _
                    ByVal IncomeTaxExpenseExtraordinaryItems As String,  _
                    ByVal ResultAfterTaxExtraordinaryItems As String,  _
                    ByVal ResultExtraordinaryItems As String,  _
                    ByVal NetResultAfterTax As String,  _
                    ByVal TotalResult As String) As virtualPMdtWenvRow
            Dim rowvirtualPMdtWenvRow As virtualPMdtWenvRow = CType(Me.NewRow,virtualPMdtWenvRow)
            Dim columnValuesArray() As Object = New Object() {NetRevenue, ChangesInventoriesFinishedGoodsWorkProgress, CapitalisedProductionCosts, OtherOperatingIncome, PrivateUseOwnBusiness, OperatingIncome, CostsRawMaterials, CostsOutsourcedWorkOtherExternalExpenses, WagesSalaries, SocialSecurityContributions, PensionCosts, DepreciationTangibleAssetsAmortisationIntangibleAssets, ImpairmentIntangibleAssetsTangibleAssets, ImpairmentCurrentAssets, OtherOperatingExpenses, OperatingExpenses, OperatingResult, GrossMargin, IncomeSecuritiesReceivablesNonCurrent, InvestmentPropertyRevaluations, RevaluationReserveRelease, GovernmentGrants, InterestIncomeRelatedIncome, InterestExpensesRelatedExpenses, RevaluationFinancialAssetsSecurities, ResultBeforeTaxOrdinaryActivities, IncomeTaxExpenseOrdinaryActivities, ShareInResultsSubsidiariesParticipatingInterests, ResultAfterTaxOrdinaryActivities, ResultOrdinaryActivities, ExtraordinaryItemsIncome, ExtraordinaryItemsExpenses, IncomeTaxExpenseExtraordinaryItems, ResultAfterTaxExtraordinaryItems, ResultExtraordinaryItems, NetResultAfterTax, TotalResult}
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
            Me.columnChangesInventoriesFinishedGoodsWorkProgress = MyBase.Columns("ChangesInventoriesFinishedGoodsWorkProgress")
            Me.columnCapitalisedProductionCosts = MyBase.Columns("CapitalisedProductionCosts")
            Me.columnOtherOperatingIncome = MyBase.Columns("OtherOperatingIncome")
            Me.columnPrivateUseOwnBusiness = MyBase.Columns("PrivateUseOwnBusiness")
            Me.columnOperatingIncome = MyBase.Columns("OperatingIncome")
            Me.columnCostsRawMaterials = MyBase.Columns("CostsRawMaterials")
            Me.columnCostsOutsourcedWorkOtherExternalExpenses = MyBase.Columns("CostsOutsourcedWorkOtherExternalExpenses")
            Me.columnWagesSalaries = MyBase.Columns("WagesSalaries")
            Me.columnSocialSecurityContributions = MyBase.Columns("SocialSecurityContributions")
            Me.columnPensionCosts = MyBase.Columns("PensionCosts")
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets = MyBase.Columns("DepreciationTangibleAssetsAmortisationIntangibleAssets")
            Me.columnImpairmentIntangibleAssetsTangibleAssets = MyBase.Columns("ImpairmentIntangibleAssetsTangibleAssets")
            Me.columnImpairmentCurrentAssets = MyBase.Columns("ImpairmentCurrentAssets")
            Me.columnOtherOperatingExpenses = MyBase.Columns("OtherOperatingExpenses")
            Me.columnOperatingExpenses = MyBase.Columns("OperatingExpenses")
            Me.columnOperatingResult = MyBase.Columns("OperatingResult")
            Me.columnGrossMargin = MyBase.Columns("GrossMargin")
            Me.columnIncomeSecuritiesReceivablesNonCurrent = MyBase.Columns("IncomeSecuritiesReceivablesNonCurrent")
            Me.columnInvestmentPropertyRevaluations = MyBase.Columns("InvestmentPropertyRevaluations")
            Me.columnRevaluationReserveRelease = MyBase.Columns("RevaluationReserveRelease")
            Me.columnGovernmentGrants = MyBase.Columns("GovernmentGrants")
            Me.columnInterestIncomeRelatedIncome = MyBase.Columns("InterestIncomeRelatedIncome")
            Me.columnInterestExpensesRelatedExpenses = MyBase.Columns("InterestExpensesRelatedExpenses")
            Me.columnRevaluationFinancialAssetsSecurities = MyBase.Columns("RevaluationFinancialAssetsSecurities")
            Me.columnResultBeforeTaxOrdinaryActivities = MyBase.Columns("ResultBeforeTaxOrdinaryActivities")
            Me.columnIncomeTaxExpenseOrdinaryActivities = MyBase.Columns("IncomeTaxExpenseOrdinaryActivities")
            Me.columnShareInResultsSubsidiariesParticipatingInterests = MyBase.Columns("ShareInResultsSubsidiariesParticipatingInterests")
            Me.columnResultAfterTaxOrdinaryActivities = MyBase.Columns("ResultAfterTaxOrdinaryActivities")
            Me.columnResultOrdinaryActivities = MyBase.Columns("ResultOrdinaryActivities")
            Me.columnExtraordinaryItemsIncome = MyBase.Columns("ExtraordinaryItemsIncome")
            Me.columnExtraordinaryItemsExpenses = MyBase.Columns("ExtraordinaryItemsExpenses")
            Me.columnIncomeTaxExpenseExtraordinaryItems = MyBase.Columns("IncomeTaxExpenseExtraordinaryItems")
            Me.columnResultAfterTaxExtraordinaryItems = MyBase.Columns("ResultAfterTaxExtraordinaryItems")
            Me.columnResultExtraordinaryItems = MyBase.Columns("ResultExtraordinaryItems")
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
            Me.columnCostsRawMaterials = New Global.System.Data.DataColumn("CostsRawMaterials", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsRawMaterials)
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
            Me.columnOtherOperatingExpenses = New Global.System.Data.DataColumn("OtherOperatingExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingExpenses)
            Me.columnOperatingExpenses = New Global.System.Data.DataColumn("OperatingExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpenses)
            Me.columnOperatingResult = New Global.System.Data.DataColumn("OperatingResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingResult)
            Me.columnGrossMargin = New Global.System.Data.DataColumn("GrossMargin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrossMargin)
            Me.columnIncomeSecuritiesReceivablesNonCurrent = New Global.System.Data.DataColumn("IncomeSecuritiesReceivablesNonCurrent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeSecuritiesReceivablesNonCurrent)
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
            Me.columnShareInResultsSubsidiariesParticipatingInterests = New Global.System.Data.DataColumn("ShareInResultsSubsidiariesParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsSubsidiariesParticipatingInterests)
            Me.columnResultAfterTaxOrdinaryActivities = New Global.System.Data.DataColumn("ResultAfterTaxOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxOrdinaryActivities)
            Me.columnResultOrdinaryActivities = New Global.System.Data.DataColumn("ResultOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultOrdinaryActivities)
            Me.columnExtraordinaryItemsIncome = New Global.System.Data.DataColumn("ExtraordinaryItemsIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryItemsIncome)
            Me.columnExtraordinaryItemsExpenses = New Global.System.Data.DataColumn("ExtraordinaryItemsExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryItemsExpenses)
            Me.columnIncomeTaxExpenseExtraordinaryItems = New Global.System.Data.DataColumn("IncomeTaxExpenseExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseExtraordinaryItems)
            Me.columnResultAfterTaxExtraordinaryItems = New Global.System.Data.DataColumn("ResultAfterTaxExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxExtraordinaryItems)
            Me.columnResultExtraordinaryItems = New Global.System.Data.DataColumn("ResultExtraordinaryItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultExtraordinaryItems)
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
            Me.columnCostsRawMaterials.DefaultValue = CType("0",String)
            Me.columnCostsOutsourcedWorkOtherExternalExpenses.DefaultValue = CType("0",String)
            Me.columnWagesSalaries.DefaultValue = CType("0",String)
            Me.columnSocialSecurityContributions.DefaultValue = CType("0",String)
            Me.columnPensionCosts.DefaultValue = CType("0",String)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssetsTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentCurrentAssets.DefaultValue = CType("0",String)
            Me.columnOtherOperatingExpenses.DefaultValue = CType("0",String)
            Me.columnOperatingExpenses.DefaultValue = CType("0",String)
            Me.columnOperatingResult.DefaultValue = CType("0",String)
            Me.columnGrossMargin.DefaultValue = CType("0",String)
            Me.columnIncomeSecuritiesReceivablesNonCurrent.DefaultValue = CType("0",String)
            Me.columnInvestmentPropertyRevaluations.DefaultValue = CType("0",String)
            Me.columnRevaluationReserveRelease.DefaultValue = CType("0",String)
            Me.columnGovernmentGrants.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnRevaluationFinancialAssetsSecurities.DefaultValue = CType("0",String)
            Me.columnResultBeforeTaxOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnIncomeTaxExpenseOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnShareInResultsSubsidiariesParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnResultAfterTaxOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnResultOrdinaryActivities.DefaultValue = CType("0",String)
            Me.columnExtraordinaryItemsIncome.DefaultValue = CType("0",String)
            Me.columnExtraordinaryItemsExpenses.DefaultValue = CType("0",String)
            Me.columnIncomeTaxExpenseExtraordinaryItems.DefaultValue = CType("0",String)
            Me.columnResultAfterTaxExtraordinaryItems.DefaultValue = CType("0",String)
            Me.columnResultExtraordinaryItems.DefaultValue = CType("0",String)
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)
        
        Private columnGeneralPolicies As Global.System.Data.DataColumn
        
        Private columnGeneralPoliciesMappingOtherPresentationPolicies As Global.System.Data.DataColumn
        
        Private columnGeneralPoliciesGoingConcern As Global.System.Data.DataColumn
        
        Private columnForeignCurrencyTranslationPolicy As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPolicies As Global.System.Data.DataColumn
        
        Private columnAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnIntangibleAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnIntangibleAssetsAmortisationMethods As Global.System.Data.DataColumn
        
        Private columnGoodwillAmortisationMethods As Global.System.Data.DataColumn
        
        Private columnGoodwillAmortisationPeriodExceedingRebuttableAssumption As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentPolicy As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentDepreciationMethods As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure As Global.System.Data.DataColumn
        
        Private columnFinancialAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnInventoriesPolicy As Global.System.Data.DataColumn
        
        Private columnReceivablesPolicy As Global.System.Data.DataColumn
        
        Private columnAccruedIncomePolicy As Global.System.Data.DataColumn
        
        Private columnSecuritiesPolicy As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalentsPolicy As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilitiesPolicy As Global.System.Data.DataColumn
        
        Private columnProvisionsPolicy As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnAccrualsCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnAccountingPoliciesIncomeStatement As Global.System.Data.DataColumn
        
        Private columnRevenueRecognitionPolicy As Global.System.Data.DataColumn
        
        Private columnGrossMarginPolicy As Global.System.Data.DataColumn
        
        Private columnWagesSalariesPolicy As Global.System.Data.DataColumn
        
        Private columnShareInResultsSubsidiariesParticipatingInterestsPolicy As Global.System.Data.DataColumn
        
        Private columnExtraordinaryItemsPolicy As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtGrondslagen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanging As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanged As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleting As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleted As virtualPMdtGrondslagenRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
