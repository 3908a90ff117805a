Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGrossMarginDisclosures = New Global.System.Data.DataColumn("GrossMarginDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrossMarginDisclosures)
            Me.columnRevenueRelatedPreviousYearRatio = New Global.System.Data.DataColumn("RevenueRelatedPreviousYearRatio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenueRelatedPreviousYearRatio)
            Me.columnTotalBusinessCostsDisclosures = New Global.System.Data.DataColumn("TotalBusinessCostsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalBusinessCostsDisclosures)
            Me.columnWagesAndSalariesDisclosures = New Global.System.Data.DataColumn("WagesAndSalariesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesAndSalariesDisclosures)
            Me.columnSocialSecurityCostsDisclosures = New Global.System.Data.DataColumn("SocialSecurityCostsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSocialSecurityCostsDisclosures)
            Me.columnPensionCostsFiscal = New Global.System.Data.DataColumn("PensionCostsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPensionCostsFiscal)
            Me.columnOtherSocialSecurityCosts = New Global.System.Data.DataColumn("OtherSocialSecurityCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherSocialSecurityCosts)
            Me.columnTotalDepreciationsDisclosures = New Global.System.Data.DataColumn("TotalDepreciationsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalDepreciationsDisclosures)
            Me.columnValuationChangeTangibleAndIntangibleFixedAssetsDisclosures = New Global.System.Data.DataColumn("ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationChangeTangibleAndIntangibleFixedAssetsDisclosures)
            Me.columnValuationChangeIntangibleAssets = New Global.System.Data.DataColumn("ValuationChangeIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationChangeIntangibleAssets)
            Me.columnValuationChangeTangibleAssets = New Global.System.Data.DataColumn("ValuationChangeTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationChangeTangibleAssets)
            Me.columnSpecialValuationCurrentAssetsDisclosures = New Global.System.Data.DataColumn("SpecialValuationCurrentAssetsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecialValuationCurrentAssetsDisclosures)
            Me.columnOtherBusinessCostsDisclosures = New Global.System.Data.DataColumn("OtherBusinessCostsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherBusinessCostsDisclosures)
            Me.columnRevenuesReceivablesDisclosures = New Global.System.Data.DataColumn("RevenuesReceivablesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesReceivablesDisclosures)
            Me.columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal = New Global.System.Data.DataColumn("RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal)
            Me.columnRevenuesInterestOnBankCreditsFiscal = New Global.System.Data.DataColumn("RevenuesInterestOnBankCreditsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesInterestOnBankCreditsFiscal)
            Me.columnRevenuesOtherReceivablesFiscal = New Global.System.Data.DataColumn("RevenuesOtherReceivablesFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesOtherReceivablesFiscal)
            Me.columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal = New Global.System.Data.DataColumn("RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFis"& _ 
                    "cal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal)
            Me.columnRevenuesOtherInvestmentsRelatedToSubsidiaries = New Global.System.Data.DataColumn("RevenuesOtherInvestmentsRelatedToSubsidiaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesOtherInvestmentsRelatedToSubsidiaries)
            Me.columnTotalInterestSimilarIncomeDisclosures = New Global.System.Data.DataColumn("TotalInterestSimilarIncomeDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalInterestSimilarIncomeDisclosures)
            Me.columnInterestIncomeRelatedToSubsidiaries = New Global.System.Data.DataColumn("InterestIncomeRelatedToSubsidiaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedToSubsidiaries)
            Me.columnOtherInterestSimilarIncome = New Global.System.Data.DataColumn("OtherInterestSimilarIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherInterestSimilarIncome)
            Me.columnValuationReceivablesDisclosures = New Global.System.Data.DataColumn("ValuationReceivablesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationReceivablesDisclosures)
            Me.columnChangesFinancialFixedAssetsRelatedToSubsidiaries = New Global.System.Data.DataColumn("ChangesFinancialFixedAssetsRelatedToSubsidiaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesFinancialFixedAssetsRelatedToSubsidiaries)
            Me.columnTotalInterestSimilarExpenseDisclosures = New Global.System.Data.DataColumn("TotalInterestSimilarExpenseDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalInterestSimilarExpenseDisclosures)
            Me.columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal = New Global.System.Data.DataColumn("ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal)
            Me.columnShareholdersAndParticipantsCostsDebtsFiscal = New Global.System.Data.DataColumn("ShareholdersAndParticipantsCostsDebtsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareholdersAndParticipantsCostsDebtsFiscal)
            Me.columnInterestExpenditureEtcCostsDebtsFiscal = New Global.System.Data.DataColumn("InterestExpenditureEtcCostsDebtsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpenditureEtcCostsDebtsFiscal)
            Me.columnInterestExpensesRelatedToSubsidiaries = New Global.System.Data.DataColumn("InterestExpensesRelatedToSubsidiaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedToSubsidiaries)
            Me.columnIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures = New Global.System.Data.DataColumn("IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures)
            Me.columnShareResultSubsidiariesDisclosures = New Global.System.Data.DataColumn("ShareResultSubsidiariesDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareResultSubsidiariesDisclosures)
            Me.columnResultsDomesticParticipatingInterestsFiscal = New Global.System.Data.DataColumn("ResultsDomesticParticipatingInterestsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultsDomesticParticipatingInterestsFiscal)
            Me.columnResultsParticipatingInterestsAbroadFiscal = New Global.System.Data.DataColumn("ResultsParticipatingInterestsAbroadFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultsParticipatingInterestsAbroadFiscal)
            Me.columnResultAssociatesRelatedToSubsidiaries = New Global.System.Data.DataColumn("ResultAssociatesRelatedToSubsidiaries", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAssociatesRelatedToSubsidiaries)
            Me.columnExtraordinaryResultAfterTaxDisclosures = New Global.System.Data.DataColumn("ExtraordinaryResultAfterTaxDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryResultAfterTaxDisclosures)
            Me.columnTotalExtraordinaryIncomeDisclosures = New Global.System.Data.DataColumn("TotalExtraordinaryIncomeDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalExtraordinaryIncomeDisclosures)
            Me.columnTotalExtraordinaryExpenditureDisclosures = New Global.System.Data.DataColumn("TotalExtraordinaryExpenditureDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalExtraordinaryExpenditureDisclosures)
            Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures = New Global.System.Data.DataColumn("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures"& _ 
                    "", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures)
            Me.columnOtherChangesAsideFromResults = New Global.System.Data.DataColumn("OtherChangesAsideFromResults", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherChangesAsideFromResults)
            Me.columnRevenueRelatedPreviousYearRatio.DefaultValue = CType("0,00",String)
            Me.columnPensionCostsFiscal.DefaultValue = CType("0",String)
            Me.columnOtherSocialSecurityCosts.DefaultValue = CType("0",String)
            Me.columnValuationChangeIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnValuationChangeTangibleAssets.DefaultValue = CType("0",String)
            Me.columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal.DefaultValue = CType("0",String)
            Me.columnRevenuesInterestOnBankCreditsFiscal.DefaultValue = CType("0",String)
            Me.columnRevenuesOtherReceivablesFiscal.DefaultValue = CType("0",String)
            Me.columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal.DefaultValue = CType("0",String)
            Me.columnRevenuesOtherInvestmentsRelatedToSubsidiaries.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedToSubsidiaries.DefaultValue = CType("0",String)
            Me.columnOtherInterestSimilarIncome.DefaultValue = CType("0",String)
            Me.columnChangesFinancialFixedAssetsRelatedToSubsidiaries.DefaultValue = CType("0",String)
            Me.columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal.DefaultValue = CType("0",String)
            Me.columnShareholdersAndParticipantsCostsDebtsFiscal.DefaultValue = CType("0",String)
            Me.columnInterestExpenditureEtcCostsDebtsFiscal.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedToSubsidiaries.DefaultValue = CType("0",String)
            Me.columnResultsDomesticParticipatingInterestsFiscal.DefaultValue = CType("0",String)
            Me.columnResultsParticipatingInterestsAbroadFiscal.DefaultValue = CType("0",String)
            Me.columnResultAssociatesRelatedToSubsidiaries.DefaultValue = CType("0",String)
            Me.columnOtherChangesAsideFromResults.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingWenvRow() As virtualPMdtToelichtingWenvRow
            Return CType(Me.NewRow,virtualPMdtToelichtingWenvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingWenvRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingWenvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingWenvRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvRowChanged(Me, New virtualPMdtToelichtingWenvRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingWenvRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvRowChanging(Me, New virtualPMdtToelichtingWenvRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvRowDeleted(Me, New virtualPMdtToelichtingWenvRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvRowDeleting(Me, New virtualPMdtToelichtingWenvRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingWenvRow(ByVal row As virtualPMdtToelichtingWenvRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DataSetKredietrapportage2009 = New DataSetKredietrapportage2009
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtToelichtingWenvDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    Partial Public Class virtualPMdtToelichtingWenvMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvMeervoudigRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnNameOperation As Global.System.Data.DataColumn
        
        Private columnTurnoverOperation As Global.System.Data.DataColumn
        
        Private columnCostPriceTurnoverOperation As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingWenvMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NameOperationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameOperation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TurnoverOperationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTurnoverOperation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CostPriceTurnoverOperationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostPriceTurnoverOperation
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvMeervoudigRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanging As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
