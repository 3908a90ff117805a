Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnEntityName As Global.System.Data.DataColumn
        
        Private columnEntityLocation As Global.System.Data.DataColumn
        
        Private columnRegistrationChamberOfCommerce As Global.System.Data.DataColumn
        
        Private columnEntityInterestInShareCapital As Global.System.Data.DataColumn
        
        Private columnEntityLiabilityDisclosure As Global.System.Data.DataColumn
        
        Private columnEntityReasonNonConsolidation As Global.System.Data.DataColumn
        
        Private columnEntityAdditionalDisclosure As Global.System.Data.DataColumn
        
        Private columnEntityAccumulatedLosses As Global.System.Data.DataColumn
        
        Private columnEntityReasonDeviationNetAssetValueMethod As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPerson As Global.System.Data.DataColumn
        
        Private columnbank_PartnerName As Global.System.Data.DataColumn
        
        Private columnObjectSecurities As Global.System.Data.DataColumn
        
        Private columnRankSecurities As Global.System.Data.DataColumn
        
        Private columnValueSecurities As Global.System.Data.DataColumn
        
        Private columnSecuritiesDescription As Global.System.Data.DataColumn
        
        Private columnObjectIdentificationRentContracts As Global.System.Data.DataColumn
        
        Private columnMaturityInMonthsRentContracts As Global.System.Data.DataColumn
        
        Private columnClosingDateRentContracts As Global.System.Data.DataColumn
        
        Private columnRentCostsYearlyRentContracts As Global.System.Data.DataColumn
        
        Private columnNameCompany As Global.System.Data.DataColumn
        
        Private columnMaturityInMonthsContractsOperatingLease As Global.System.Data.DataColumn
        
        Private columnObligatoryLeaseContractYearly As Global.System.Data.DataColumn
        
        Private columnClosingDateContractsOperatingLease As Global.System.Data.DataColumn
        
        Private columnContingentAssetsNature As Global.System.Data.DataColumn
        
        Private columnContingentAssetsFinancialImpact As Global.System.Data.DataColumn
        
        Private columnContingentAssetsInformationPracticallyNotFeasible As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansMeervoudigDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnEntityName = MyBase.Columns("EntityName")
            Me.columnEntityLocation = MyBase.Columns("EntityLocation")
            Me.columnRegistrationChamberOfCommerce = MyBase.Columns("RegistrationChamberOfCommerce")
            Me.columnEntityInterestInShareCapital = MyBase.Columns("EntityInterestInShareCapital")
            Me.columnEntityLiabilityDisclosure = MyBase.Columns("EntityLiabilityDisclosure")
            Me.columnEntityReasonNonConsolidation = MyBase.Columns("EntityReasonNonConsolidation")
            Me.columnEntityAdditionalDisclosure = MyBase.Columns("EntityAdditionalDisclosure")
            Me.columnEntityAccumulatedLosses = MyBase.Columns("EntityAccumulatedLosses")
            Me.columnEntityReasonDeviationNetAssetValueMethod = MyBase.Columns("EntityReasonDeviationNetAssetValueMethod")
            Me.columnEquityBusinessNaturalPerson = MyBase.Columns("EquityBusinessNaturalPerson")
            Me.columnbank_PartnerName = MyBase.Columns("bank_PartnerName")
            Me.columnObjectSecurities = MyBase.Columns("ObjectSecurities")
            Me.columnRankSecurities = MyBase.Columns("RankSecurities")
            Me.columnValueSecurities = MyBase.Columns("ValueSecurities")
            Me.columnSecuritiesDescription = MyBase.Columns("SecuritiesDescription")
            Me.columnObjectIdentificationRentContracts = MyBase.Columns("ObjectIdentificationRentContracts")
            Me.columnMaturityInMonthsRentContracts = MyBase.Columns("MaturityInMonthsRentContracts")
            Me.columnClosingDateRentContracts = MyBase.Columns("ClosingDateRentContracts")
            Me.columnRentCostsYearlyRentContracts = MyBase.Columns("RentCostsYearlyRentContracts")
            Me.columnNameCompany = MyBase.Columns("NameCompany")
            Me.columnMaturityInMonthsContractsOperatingLease = MyBase.Columns("MaturityInMonthsContractsOperatingLease")
            Me.columnObligatoryLeaseContractYearly = MyBase.Columns("ObligatoryLeaseContractYearly")
            Me.columnClosingDateContractsOperatingLease = MyBase.Columns("ClosingDateContractsOperatingLease")
            Me.columnContingentAssetsNature = MyBase.Columns("ContingentAssetsNature")
            Me.columnContingentAssetsFinancialImpact = MyBase.Columns("ContingentAssetsFinancialImpact")
            Me.columnContingentAssetsInformationPracticallyNotFeasible = MyBase.Columns("ContingentAssetsInformationPracticallyNotFeasible")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnEntityName = New Global.System.Data.DataColumn("EntityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityName)
            Me.columnEntityLocation = New Global.System.Data.DataColumn("EntityLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLocation)
            Me.columnRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("RegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistrationChamberOfCommerce)
            Me.columnEntityInterestInShareCapital = New Global.System.Data.DataColumn("EntityInterestInShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityInterestInShareCapital)
            Me.columnEntityLiabilityDisclosure = New Global.System.Data.DataColumn("EntityLiabilityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLiabilityDisclosure)
            Me.columnEntityReasonNonConsolidation = New Global.System.Data.DataColumn("EntityReasonNonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonNonConsolidation)
            Me.columnEntityAdditionalDisclosure = New Global.System.Data.DataColumn("EntityAdditionalDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityAdditionalDisclosure)
            Me.columnEntityAccumulatedLosses = New Global.System.Data.DataColumn("EntityAccumulatedLosses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityAccumulatedLosses)
            Me.columnEntityReasonDeviationNetAssetValueMethod = New Global.System.Data.DataColumn("EntityReasonDeviationNetAssetValueMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonDeviationNetAssetValueMethod)
            Me.columnEquityBusinessNaturalPerson = New Global.System.Data.DataColumn("EquityBusinessNaturalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPerson)
            Me.columnbank_PartnerName = New Global.System.Data.DataColumn("bank_PartnerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbank_PartnerName)
            Me.columnObjectSecurities = New Global.System.Data.DataColumn("ObjectSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectSecurities)
            Me.columnRankSecurities = New Global.System.Data.DataColumn("RankSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRankSecurities)
            Me.columnValueSecurities = New Global.System.Data.DataColumn("ValueSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueSecurities)
            Me.columnSecuritiesDescription = New Global.System.Data.DataColumn("SecuritiesDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDescription)
            Me.columnObjectIdentificationRentContracts = New Global.System.Data.DataColumn("ObjectIdentificationRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectIdentificationRentContracts)
            Me.columnMaturityInMonthsRentContracts = New Global.System.Data.DataColumn("MaturityInMonthsRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsRentContracts)
            Me.columnClosingDateRentContracts = New Global.System.Data.DataColumn("ClosingDateRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateRentContracts)
            Me.columnRentCostsYearlyRentContracts = New Global.System.Data.DataColumn("RentCostsYearlyRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentCostsYearlyRentContracts)
            Me.columnNameCompany = New Global.System.Data.DataColumn("NameCompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCompany)
            Me.columnMaturityInMonthsContractsOperatingLease = New Global.System.Data.DataColumn("MaturityInMonthsContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsContractsOperatingLease)
            Me.columnObligatoryLeaseContractYearly = New Global.System.Data.DataColumn("ObligatoryLeaseContractYearly", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObligatoryLeaseContractYearly)
            Me.columnClosingDateContractsOperatingLease = New Global.System.Data.DataColumn("ClosingDateContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateContractsOperatingLease)
            Me.columnContingentAssetsNature = New Global.System.Data.DataColumn("ContingentAssetsNature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsNature)
            Me.columnContingentAssetsFinancialImpact = New Global.System.Data.DataColumn("ContingentAssetsFinancialImpact", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsFinancialImpact)
            Me.columnContingentAssetsInformationPracticallyNotFeasible = New Global.System.Data.DataColumn("ContingentAssetsInformationPracticallyNotFeasible", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsInformationPracticallyNotFeasible)
            Me.columnEntityInterestInShareCapital.DefaultValue = CType("0",String)
            Me.columnEntityAccumulatedLosses.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            Me.columnRankSecurities.DefaultValue = CType("0",String)
            Me.columnValueSecurities.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsRentContracts.DefaultValue = CType("0",String)
            Me.columnRentCostsYearlyRentContracts.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsContractsOperatingLease.DefaultValue = CType("0",String)
            Me.columnObligatoryLeaseContractYearly.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansMeervoudigRow() As virtualPMdtToelichtingBalansMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansMeervoudigRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansMeervoudigDataTable"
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
    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig"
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
        Public ReadOnly Property RegistryNumberRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistryNumberRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PurchaseValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseValueRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PurchaseYearRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseYearRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BalanceSheetValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValueRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AmortisationMethodRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationMethodRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ValuePurposesValuationOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
