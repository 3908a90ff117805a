Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnOperatingIncomeDisclosure = New Global.System.Data.DataColumn("OperatingIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOperatingIncomeDisclosure)
            Me.columnRevenuesConstructionContracts = New Global.System.Data.DataColumn("RevenuesConstructionContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnRevenuesConstructionContracts)
            Me.columnRentalRevenues = New Global.System.Data.DataColumn("RentalRevenues", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnRentalRevenues)
            Me.columnRemainingOperatingIncome = New Global.System.Data.DataColumn("RemainingOperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnRemainingOperatingIncome)
            Me.columnPrivateUseOwnBusinessDisclosure = New Global.System.Data.DataColumn("PrivateUseOwnBusinessDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnPrivateUseOwnBusinessDisclosure)
            Me.columnOperatingExpensesDisclosure = New Global.System.Data.DataColumn("OperatingExpensesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOperatingExpensesDisclosure)
            Me.columnOutsourcedWork = New Global.System.Data.DataColumn("OutsourcedWork", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOutsourcedWork)
            Me.columnOtherExternalCosts = New Global.System.Data.DataColumn("OtherExternalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherExternalCosts)
            Me.columnSalariesAndBenefitsDirectors = New Global.System.Data.DataColumn("SalariesAndBenefitsDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnSalariesAndBenefitsDirectors)
            Me.columnWagesAndSalariesEmployees = New Global.System.Data.DataColumn("WagesAndSalariesEmployees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnWagesAndSalariesEmployees)
            Me.columnAmortisationIntangibleAssets = New Global.System.Data.DataColumn("AmortisationIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnAmortisationIntangibleAssets)
            Me.columnDepreciationsExpensesImmovableProperty = New Global.System.Data.DataColumn("DepreciationsExpensesImmovableProperty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepreciationsExpensesImmovableProperty)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = New Global.System.Data.DataColumn("DepreciationsExpensesMachineriesAndFixturesAndFittings", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings)
            Me.columnDepreciationsExpensesTransportation = New Global.System.Data.DataColumn("DepreciationsExpensesTransportation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepreciationsExpensesTransportation)
            Me.columnOtherDepreciationsTangibleAssets = New Global.System.Data.DataColumn("OtherDepreciationsTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherDepreciationsTangibleAssets)
            Me.columnDepreciationTangibleAssets = New Global.System.Data.DataColumn("DepreciationTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepreciationTangibleAssets)
            Me.columnImpairmentIntangibleAssets = New Global.System.Data.DataColumn("ImpairmentIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnImpairmentIntangibleAssets)
            Me.columnImpairmentTangibleAssets = New Global.System.Data.DataColumn("ImpairmentTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnImpairmentTangibleAssets)
            Me.columnImpairmentIntangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentIntangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnImpairmentIntangibleAssetsReversal)
            Me.columnImpairmentTangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentTangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnImpairmentTangibleAssetsReversal)
            Me.columnOperationalExpenses = New Global.System.Data.DataColumn("OperationalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOperationalExpenses)
            Me.columnExpensesResearchAndDevelopment = New Global.System.Data.DataColumn("ExpensesResearchAndDevelopment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnExpensesResearchAndDevelopment)
            Me.columnCarAndTransportCosts = New Global.System.Data.DataColumn("CarAndTransportCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCarAndTransportCosts)
            Me.columnOperationalLeaseCosts = New Global.System.Data.DataColumn("OperationalLeaseCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOperationalLeaseCosts)
            Me.columnAdministrationCosts = New Global.System.Data.DataColumn("AdministrationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnAdministrationCosts)
            Me.columnRentalCosts = New Global.System.Data.DataColumn("RentalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnRentalCosts)
            Me.columnOtherAccommodationCosts = New Global.System.Data.DataColumn("OtherAccommodationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherAccommodationCosts)
            Me.columnSalesRelatedExpenses = New Global.System.Data.DataColumn("SalesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnSalesRelatedExpenses)
            Me.columnFranchiseFee = New Global.System.Data.DataColumn("FranchiseFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFranchiseFee)
            Me.columnManagementFee = New Global.System.Data.DataColumn("ManagementFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnManagementFee)
            Me.columnEmployeeBenefitsOther = New Global.System.Data.DataColumn("EmployeeBenefitsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEmployeeBenefitsOther)
            Me.columnOtherCosts = New Global.System.Data.DataColumn("OtherCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherCosts)
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultBeforeTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure)
            Me.columnResultOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnResultOrdinaryActivitiesDisclosure)
            Me.columnInterestIncomeRelatedIncomeDisclosure = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnInterestIncomeRelatedIncomeDisclosure)
            Me.columnInterestIncomeRelatedIncomeGroupCompanies = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnInterestIncomeRelatedIncomeGroupCompanies)
            Me.columnOtherInterestSimilarIncome = New Global.System.Data.DataColumn("OtherInterestSimilarIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherInterestSimilarIncome)
            Me.columnInterestExpensesRelatedExpensesGroupCompanies = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnInterestExpensesRelatedExpensesGroupCompanies)
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesShareholdersParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests)
            Me.columnOtherInterestExpensesRelatedExpenses = New Global.System.Data.DataColumn("OtherInterestExpensesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnOtherInterestExpensesRelatedExpenses)
            Me.columnShareInResultsGroupCompanies = New Global.System.Data.DataColumn("ShareInResultsGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnShareInResultsGroupCompanies)
            Me.columnShareInResultsOtherParticipatingInterests = New Global.System.Data.DataColumn("ShareInResultsOtherParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnShareInResultsOtherParticipatingInterests)
            Me.columnShareInResultsOtherRelatedParties = New Global.System.Data.DataColumn("ShareInResultsOtherRelatedParties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnShareInResultsOtherRelatedParties)
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultAfterTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnResultAfterTaxOrdinaryActivitiesDisclosure)
            Me.columnResultAfterTaxExtraordinaryItemsDisclosure = New Global.System.Data.DataColumn("ResultAfterTaxExtraordinaryItemsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnResultAfterTaxExtraordinaryItemsDisclosure)
            Me.columnResultAttributableNonControllingInterestDisclosure = New Global.System.Data.DataColumn("ResultAttributableNonControllingInterestDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnResultAttributableNonControllingInterestDisclosure)
            Me.columnNetResultAfterTaxDisclosure = New Global.System.Data.DataColumn("NetResultAfterTaxDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNetResultAfterTaxDisclosure)
            Me.columnTotalResultDisclosure = New Global.System.Data.DataColumn("TotalResultDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTotalResultDisclosure)
            Me.columnRevenuesConstructionContracts.DefaultValue = CType("0",String)
            Me.columnRentalRevenues.DefaultValue = CType("0",String)
            Me.columnRemainingOperatingIncome.DefaultValue = CType("0",String)
            Me.columnOutsourcedWork.DefaultValue = CType("0",String)
            Me.columnOtherExternalCosts.DefaultValue = CType("0",String)
            Me.columnSalariesAndBenefitsDirectors.DefaultValue = CType("0",String)
            Me.columnWagesAndSalariesEmployees.DefaultValue = CType("0",String)
            Me.columnAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesImmovableProperty.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesTransportation.DefaultValue = CType("0",String)
            Me.columnOtherDepreciationsTangibleAssets.DefaultValue = CType("0",String)
            Me.columnDepreciationTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssetsReversal.DefaultValue = CType("0",String)
            Me.columnImpairmentTangibleAssetsReversal.DefaultValue = CType("0",String)
            Me.columnOperationalExpenses.DefaultValue = CType("0",String)
            Me.columnExpensesResearchAndDevelopment.DefaultValue = CType("0",String)
            Me.columnCarAndTransportCosts.DefaultValue = CType("0",String)
            Me.columnOperationalLeaseCosts.DefaultValue = CType("0",String)
            Me.columnAdministrationCosts.DefaultValue = CType("0",String)
            Me.columnRentalCosts.DefaultValue = CType("0",String)
            Me.columnOtherAccommodationCosts.DefaultValue = CType("0",String)
            Me.columnSalesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnFranchiseFee.DefaultValue = CType("0",String)
            Me.columnManagementFee.DefaultValue = CType("0",String)
            Me.columnEmployeeBenefitsOther.DefaultValue = CType("0",String)
            Me.columnOtherCosts.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncomeGroupCompanies.DefaultValue = CType("0",String)
            Me.columnOtherInterestSimilarIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpensesGroupCompanies.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnOtherInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnShareInResultsGroupCompanies.DefaultValue = CType("0",String)
            Me.columnShareInResultsOtherParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnShareInResultsOtherRelatedParties.DefaultValue = CType("0",String)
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
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2011 = New DataSetKredietrapportage2011()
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
            attribute2.FixedValue = "virtualPMdtToelichtingWenvDataTable"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvMeervoudigRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanging As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanged As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleting As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleted As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
