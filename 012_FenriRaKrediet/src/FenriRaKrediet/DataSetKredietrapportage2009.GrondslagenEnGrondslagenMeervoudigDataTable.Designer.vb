Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGeneralPolicies = New Global.System.Data.DataColumn("GeneralPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPolicies)
            Me.columnGeneralPoliciesAnnualReport = New Global.System.Data.DataColumn("GeneralPoliciesAnnualReport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPoliciesAnnualReport)
            Me.columnBasisOfPresentationIfNotOnGoingConcernBasis = New Global.System.Data.DataColumn("BasisOfPresentationIfNotOnGoingConcernBasis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBasisOfPresentationIfNotOnGoingConcernBasis)
            Me.columnForeignCurrencyTranslationPolicy = New Global.System.Data.DataColumn("ForeignCurrencyTranslationPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForeignCurrencyTranslationPolicy)
            Me.columnAssetsPolicies = New Global.System.Data.DataColumn("AssetsPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssetsPolicies)
            Me.columnIntangibleAssetsPolicy = New Global.System.Data.DataColumn("IntangibleAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsPolicy)
            Me.columnAmortisationMethodsForIdentifiableIntangibleAssets = New Global.System.Data.DataColumn("AmortisationMethodsForIdentifiableIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationMethodsForIdentifiableIntangibleAssets)
            Me.columnAmortisationMethodPositiveGoodwill = New Global.System.Data.DataColumn("AmortisationMethodPositiveGoodwill", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationMethodPositiveGoodwill)
            Me.columnGoodwillAmortisizedMoreThanFiveYears = New Global.System.Data.DataColumn("GoodwillAmortisizedMoreThanFiveYears", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoodwillAmortisizedMoreThanFiveYears)
            Me.columnPropertyPlantAndEquipmentPolicy = New Global.System.Data.DataColumn("PropertyPlantAndEquipmentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantAndEquipmentPolicy)
            Me.columnMeasurementBasisForPropertyPlantAndEquipment = New Global.System.Data.DataColumn("MeasurementBasisForPropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasurementBasisForPropertyPlantAndEquipment)
            Me.columnDepreciationMethodsForPropertyPlantAndEquipment = New Global.System.Data.DataColumn("DepreciationMethodsForPropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationMethodsForPropertyPlantAndEquipment)
            Me.columnRandomDepreciationInFinancialYearDisclosures = New Global.System.Data.DataColumn("RandomDepreciationInFinancialYearDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRandomDepreciationInFinancialYearDisclosures)
            Me.columnFinancialFixedAssetsPolicy = New Global.System.Data.DataColumn("FinancialFixedAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialFixedAssetsPolicy)
            Me.columnInventoriesPolicy = New Global.System.Data.DataColumn("InventoriesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPolicy)
            Me.columnReceivablesPolicy = New Global.System.Data.DataColumn("ReceivablesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesPolicy)
            Me.columnSecuritiesPolicy = New Global.System.Data.DataColumn("SecuritiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesPolicy)
            Me.columnCashAndCashEquivalentsPolicy = New Global.System.Data.DataColumn("CashAndCashEquivalentsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsPolicy)
            Me.columnEquityAndLiabilitiesPolicies = New Global.System.Data.DataColumn("EquityAndLiabilitiesPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityAndLiabilitiesPolicies)
            Me.columnProvisionsPolicy = New Global.System.Data.DataColumn("ProvisionsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsPolicy)
            Me.columnLiabilitiesNonCurrentPolicy = New Global.System.Data.DataColumn("LiabilitiesNonCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentPolicy)
            Me.columnAccrualsDeferredIncomeCurrentPolicy = New Global.System.Data.DataColumn("AccrualsDeferredIncomeCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccrualsDeferredIncomeCurrentPolicy)
            Me.columnIncomeStatementPolicies = New Global.System.Data.DataColumn("IncomeStatementPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeStatementPolicies)
            Me.columnRevenueRecognitionPolicy = New Global.System.Data.DataColumn("RevenueRecognitionPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenueRecognitionPolicy)
            Me.columnGrossMarginPolicy = New Global.System.Data.DataColumn("GrossMarginPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrossMarginPolicy)
            Me.columnOperatingSubsidiesPolicy = New Global.System.Data.DataColumn("OperatingSubsidiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingSubsidiesPolicy)
            Me.columnSalariesWagesByNaturePolicy = New Global.System.Data.DataColumn("SalariesWagesByNaturePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesWagesByNaturePolicy)
            Me.columnShareResultsSubsidiariesPolicy = New Global.System.Data.DataColumn("ShareResultsSubsidiariesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareResultsSubsidiariesPolicy)
            Me.columnIncomeTaxesPolicy = New Global.System.Data.DataColumn("IncomeTaxesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxesPolicy)
            Me.columnExtraordinaryIncomeExpensePolicy = New Global.System.Data.DataColumn("ExtraordinaryIncomeExpensePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncomeExpensePolicy)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtGrondslagenRow() As virtualPMdtGrondslagenRow
            Return CType(Me.NewRow,virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtGrondslagenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtGrondslagenRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowChanged(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtGrondslagenRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowChanging(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtGrondslagenRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowDeleted(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtGrondslagenRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowDeleting(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtGrondslagenRow(ByVal row As virtualPMdtGrondslagenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2009 = New DataSetKredietrapportage2009()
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
            attribute2.FixedValue = "virtualPMdtGrondslagenDataTable"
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
    Partial Public Class virtualPMdtGrondslagenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenMeervoudigRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal As Global.System.Data.DataColumn
        
        Private columnReasonForChangeInAccountingPolicy As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtGrondslagenMeervoudig"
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
        Public ReadOnly Property ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ReasonForChangeInAccountingPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReasonForChangeInAccountingPolicy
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtGrondslagenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtGrondslagenMeervoudigRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenMeervoudigRowChanging As virtualPMdtGrondslagenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenMeervoudigRowChanged As virtualPMdtGrondslagenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenMeervoudigRowDeleting As virtualPMdtGrondslagenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenMeervoudigRowDeleted As virtualPMdtGrondslagenMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
