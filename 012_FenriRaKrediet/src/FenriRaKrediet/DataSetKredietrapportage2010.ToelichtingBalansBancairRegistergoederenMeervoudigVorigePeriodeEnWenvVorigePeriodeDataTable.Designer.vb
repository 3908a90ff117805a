Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanged As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow( _
                    ByVal ID As String,  _
                    ByVal GUID As String,  _
                    ByVal RegistryNumberRegisterBoundGood As String,  _
                    ByVal PurchaseValueRegisterBoundGood As String,  _
                    ByVal PurchaseYearRegisterBoundGood As String,  _
                    ByVal BalanceSheetValueRegisterBoundGood As String,  _
                    ByVal AmortisationMethodRegisterBoundGood As String,  _
                    ByVal ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As String,  _
                    ByVal DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As String) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, RegistryNumberRegisterBoundGood, PurchaseValueRegisterBoundGood, PurchaseYearRegisterBoundGood, BalanceSheetValueRegisterBoundGood, AmortisationMethodRegisterBoundGood, ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood, DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood}
            rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnRegistryNumberRegisterBoundGood = MyBase.Columns("RegistryNumberRegisterBoundGood")
            Me.columnPurchaseValueRegisterBoundGood = MyBase.Columns("PurchaseValueRegisterBoundGood")
            Me.columnPurchaseYearRegisterBoundGood = MyBase.Columns("PurchaseYearRegisterBoundGood")
            Me.columnBalanceSheetValueRegisterBoundGood = MyBase.Columns("BalanceSheetValueRegisterBoundGood")
            Me.columnAmortisationMethodRegisterBoundGood = MyBase.Columns("AmortisationMethodRegisterBoundGood")
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnRegistryNumberRegisterBoundGood = New Global.System.Data.DataColumn("RegistryNumberRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistryNumberRegisterBoundGood)
            Me.columnPurchaseValueRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseValueRegisterBoundGood)
            Me.columnPurchaseYearRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseYearRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseYearRegisterBoundGood)
            Me.columnBalanceSheetValueRegisterBoundGood = New Global.System.Data.DataColumn("BalanceSheetValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueRegisterBoundGood)
            Me.columnAmortisationMethodRegisterBoundGood = New Global.System.Data.DataColumn("AmortisationMethodRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationMethodRegisterBoundGood)
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood)
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood)
            Me.columnPurchaseValueRegisterBoundGood.DefaultValue = CType("0",String)
            Me.columnBalanceSheetValueRegisterBoundGood.DefaultValue = CType("0",String)
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable"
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
    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)
        
        Private columnNetRevenue As Global.System.Data.DataColumn
        
        Private columnChangesInventoriesFinishedGoodsWorkProgress As Global.System.Data.DataColumn
        
        Private columnCapitalisedProductionCosts As Global.System.Data.DataColumn
        
        Private columnOtherOperatingIncome As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusiness As Global.System.Data.DataColumn
        
        Private columnOperatingIncome As Global.System.Data.DataColumn
        
        Private columnCostsRawMaterials As Global.System.Data.DataColumn
        
        Private columnCostsOutsourcedWorkOtherExternalExpenses As Global.System.Data.DataColumn
        
        Private columnWagesSalaries As Global.System.Data.DataColumn
        
        Private columnSocialSecurityContributions As Global.System.Data.DataColumn
        
        Private columnPensionCosts As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssetsAmortisationIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssetsTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentCurrentAssets As Global.System.Data.DataColumn
        
        Private columnOtherOperatingExpenses As Global.System.Data.DataColumn
        
        Private columnOperatingExpenses As Global.System.Data.DataColumn
        
        Private columnOperatingResult As Global.System.Data.DataColumn
        
        Private columnGrossMargin As Global.System.Data.DataColumn
        
        Private columnIncomeSecuritiesReceivablesNonCurrent As Global.System.Data.DataColumn
        
        Private columnInvestmentPropertyRevaluations As Global.System.Data.DataColumn
        
        Private columnRevaluationReserveRelease As Global.System.Data.DataColumn
        
        Private columnGovernmentGrants As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncome As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnRevaluationFinancialAssetsSecurities As Global.System.Data.DataColumn
        
        Private columnResultBeforeTaxOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnShareInResultsSubsidiariesParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnResultOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnExtraordinaryItemsIncome As Global.System.Data.DataColumn
        
        Private columnExtraordinaryItemsExpenses As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseExtraordinaryItems As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxExtraordinaryItems As Global.System.Data.DataColumn
        
        Private columnResultExtraordinaryItems As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTax As Global.System.Data.DataColumn
        
        Private columnTotalResult As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtWenvVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
End Namespace
