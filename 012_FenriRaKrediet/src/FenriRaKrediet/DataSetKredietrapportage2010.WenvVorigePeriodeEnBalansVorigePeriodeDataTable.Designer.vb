Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)
        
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
        Public Function NewvirtualPMdtWenvVorigePeriodeRow() As virtualPMdtWenvVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtWenvVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanged(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanging(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleted(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleting(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtWenvVorigePeriodeRow(ByVal row As virtualPMdtWenvVorigePeriodeRow)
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
            attribute2.FixedValue = "virtualPMdtWenvVorigePeriodeDataTable"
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
    Partial Public Class virtualPMdtBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansVorigePeriodeRow)
        
        Private columnGoodwill As Global.System.Data.DataColumn
        
        Private columnFundingCostsAndSharesIssueCosts As Global.System.Data.DataColumn
        
        Private columnActivatedCostsResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnConcessionsAndLicensesAndIntellectualProperty As Global.System.Data.DataColumn
        
        Private columnIntangibleFixedAssetsPaidInAdvance As Global.System.Data.DataColumn
        
        Private columnProductionRights As Global.System.Data.DataColumn
        
        Private columnOtherIntangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnBusinessPremises As Global.System.Data.DataColumn
        
        Private columnLand As Global.System.Data.DataColumn
        
        Private columnLandAndBuildings As Global.System.Data.DataColumn
        
        Private columnLesseesInvestments As Global.System.Data.DataColumn
        
        Private columnAircraftsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnShipsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnMachinery As Global.System.Data.DataColumn
        
        Private columnFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnCarsAndOtherTransportMeans As Global.System.Data.DataColumn
        
        Private columnConstructionInProgressFairValueWhenCostPrice As Global.System.Data.DataColumn
        
        Private columnPrepaymentsTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentNotUsedOperations As Global.System.Data.DataColumn
        
        Private columnOtherTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnOtherSecurities As Global.System.Data.DataColumn
        
        Private columnOtherFinancialFixedAssets As Global.System.Data.DataColumn
        
        Private columnFinancialAssets As Global.System.Data.DataColumn
        
        Private columnAssetsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnTradeReceivables As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnAccruedIncome As Global.System.Data.DataColumn
        
        Private columnOtherReceivables As Global.System.Data.DataColumn
        
        Private columnTaxesReceivable As Global.System.Data.DataColumn
        
        Private columnReceivables As Global.System.Data.DataColumn
        
        Private columnWorkInProgress As Global.System.Data.DataColumn
        
        Private columnRawMaterials As Global.System.Data.DataColumn
        
        Private columnFinishedGoods As Global.System.Data.DataColumn
        
        Private columnOtherInventories As Global.System.Data.DataColumn
        
        Private columnInventories As Global.System.Data.DataColumn
        
        Private columnConstructionContracts As Global.System.Data.DataColumn
        
        Private columnSecurities As Global.System.Data.DataColumn
        
        Private columnBankCredits As Global.System.Data.DataColumn
        
        Private columnBalanceGBankAccounts As Global.System.Data.DataColumn
        
        Private columnOtherLiquidAssets As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalents As Global.System.Data.DataColumn
        
        Private columnAssetsCurrent As Global.System.Data.DataColumn
        
        Private columnAssets As Global.System.Data.DataColumn
        
        Private columnShareCapital As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPersons As Global.System.Data.DataColumn
        
        Private columnSharePremium As Global.System.Data.DataColumn
        
        Private columnRevaluationReserve As Global.System.Data.DataColumn
        
        Private columnStatutoryReserves As Global.System.Data.DataColumn
        
        Private columnOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnReinvestmentReserve As Global.System.Data.DataColumn
        
        Private columnOtherFiscalReserves As Global.System.Data.DataColumn
        
        Private columnOtherReserves As Global.System.Data.DataColumn
        
        Private columnResultForTheYear As Global.System.Data.DataColumn
        
        Private columnEquity As Global.System.Data.DataColumn
        
        Private columnAnnuityReservePensionProvision As Global.System.Data.DataColumn
        
        Private columnOtherOperationalProvisions As Global.System.Data.DataColumn
        
        Private columnOtherNotOperationalProvisions As Global.System.Data.DataColumn
        
        Private columnOtherProvisions As Global.System.Data.DataColumn
        
        Private columnStandingRightProvision As Global.System.Data.DataColumn
        
        Private columnProvisions As Global.System.Data.DataColumn
        
        Private columnConstructionContractsCredit As Global.System.Data.DataColumn
        
        Private columnTradePayablesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnBankOverdraftsCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesCreditInstitutions As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnTaxPayablesCurrent As Global.System.Data.DataColumn
        
        Private columnReceivedAdvancePaymentsWorkInProgress As Global.System.Data.DataColumn
        
        Private columnDividendsPayables As Global.System.Data.DataColumn
        
        Private columnAccrualsCurrent As Global.System.Data.DataColumn
        
        Private columnOtherPayablesCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnOtherLongTermPayables As Global.System.Data.DataColumn
        
        Private columnBankOverdraftsNonCurrent As Global.System.Data.DataColumn
        
        Private columnTaxPayablesNonCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilities As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansVorigePeriodeRowChanging As virtualPMdtBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansVorigePeriodeRowChanged As virtualPMdtBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansVorigePeriodeRowDeleting As virtualPMdtBalansVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansVorigePeriodeRowDeleted As virtualPMdtBalansVorigePeriodeRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
