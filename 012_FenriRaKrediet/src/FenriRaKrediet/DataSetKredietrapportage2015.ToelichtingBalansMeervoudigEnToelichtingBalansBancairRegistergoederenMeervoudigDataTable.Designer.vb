Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2015
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)
        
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
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnLegalEntityReasonConsolidation = MyBase.Columns("LegalEntityReasonConsolidation")
            Me.columnLegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies = MyBase.Columns("LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies")
            Me.columnLegalEntityName = MyBase.Columns("LegalEntityName")
            Me.columnLegalEntityLocation = MyBase.Columns("LegalEntityLocation")
            Me.columnChamberOfCommerceRegistrationNumber = MyBase.Columns("ChamberOfCommerceRegistrationNumber")
            Me.columnLegalEntityInterestInShareCapital = MyBase.Columns("LegalEntityInterestInShareCapital")
            Me.columnLegalEntityInterestInVotingRights = MyBase.Columns("LegalEntityInterestInVotingRights")
            Me.columnLegalEntityDateLastFinancialStatements = MyBase.Columns("LegalEntityDateLastFinancialStatements")
            Me.columnLegalEntityEquityLastFinancialStatements = MyBase.Columns("LegalEntityEquityLastFinancialStatements")
            Me.columnLegalEntityResultsLastFinancialStatements = MyBase.Columns("LegalEntityResultsLastFinancialStatements")
            Me.columnLegalEntityReasonNonConsolidation = MyBase.Columns("LegalEntityReasonNonConsolidation")
            Me.columnLegalEntityAccumulatedLosses = MyBase.Columns("LegalEntityAccumulatedLosses")
            Me.columnEquityBusinessNaturalPerson = MyBase.Columns("EquityBusinessNaturalPerson")
            Me.columnnlcd_FirstName = MyBase.Columns("nlcd_FirstName")
            Me.columnnlcd_FamilyName = MyBase.Columns("nlcd_FamilyName")
            Me.columnnlcd_DateOfBirth = MyBase.Columns("nlcd_DateOfBirth")
            Me.columnObjectSecurities = MyBase.Columns("ObjectSecurities")
            Me.columnRankSecurities = MyBase.Columns("RankSecurities")
            Me.columnValueSecurities = MyBase.Columns("ValueSecurities")
            Me.columnIdentificationNumberSecurities = MyBase.Columns("IdentificationNumberSecurities")
            Me.columnSecuritiesDescription = MyBase.Columns("SecuritiesDescription")
            Me.columnObjectIdentificationRentContracts = MyBase.Columns("ObjectIdentificationRentContracts")
            Me.columnRentCostsYearlyRentContracts = MyBase.Columns("RentCostsYearlyRentContracts")
            Me.columnFixedMaturityRentContracts = MyBase.Columns("FixedMaturityRentContracts")
            Me.columnMaturityInMonthsRentContracts = MyBase.Columns("MaturityInMonthsRentContracts")
            Me.columnClosingDateRentContracts = MyBase.Columns("ClosingDateRentContracts")
            Me.columnIdentificationNumber = MyBase.Columns("IdentificationNumber")
            Me.columnContractsOperatingLeaseNameCompany = MyBase.Columns("ContractsOperatingLeaseNameCompany")
            Me.columnObligatoryLeaseContractYearly = MyBase.Columns("ObligatoryLeaseContractYearly")
            Me.columnFixedMaturityLeaseContracts = MyBase.Columns("FixedMaturityLeaseContracts")
            Me.columnMaturityInMonthsContractsOperatingLease = MyBase.Columns("MaturityInMonthsContractsOperatingLease")
            Me.columnClosingDateContractsOperatingLease = MyBase.Columns("ClosingDateContractsOperatingLease")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
            Me.columnLegalEntityReasonConsolidation = New Global.System.Data.DataColumn("LegalEntityReasonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityReasonConsolidation)
            Me.columnLegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies = New Global.System.Data.DataColumn("LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies)
            Me.columnLegalEntityName = New Global.System.Data.DataColumn("LegalEntityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityName)
            Me.columnLegalEntityLocation = New Global.System.Data.DataColumn("LegalEntityLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityLocation)
            Me.columnChamberOfCommerceRegistrationNumber = New Global.System.Data.DataColumn("ChamberOfCommerceRegistrationNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChamberOfCommerceRegistrationNumber)
            Me.columnLegalEntityInterestInShareCapital = New Global.System.Data.DataColumn("LegalEntityInterestInShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityInterestInShareCapital)
            Me.columnLegalEntityInterestInVotingRights = New Global.System.Data.DataColumn("LegalEntityInterestInVotingRights", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityInterestInVotingRights)
            Me.columnLegalEntityDateLastFinancialStatements = New Global.System.Data.DataColumn("LegalEntityDateLastFinancialStatements", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityDateLastFinancialStatements)
            Me.columnLegalEntityEquityLastFinancialStatements = New Global.System.Data.DataColumn("LegalEntityEquityLastFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityEquityLastFinancialStatements)
            Me.columnLegalEntityResultsLastFinancialStatements = New Global.System.Data.DataColumn("LegalEntityResultsLastFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityResultsLastFinancialStatements)
            Me.columnLegalEntityReasonNonConsolidation = New Global.System.Data.DataColumn("LegalEntityReasonNonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityReasonNonConsolidation)
            Me.columnLegalEntityAccumulatedLosses = New Global.System.Data.DataColumn("LegalEntityAccumulatedLosses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityAccumulatedLosses)
            Me.columnEquityBusinessNaturalPerson = New Global.System.Data.DataColumn("EquityBusinessNaturalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPerson)
            Me.columnnlcd_FirstName = New Global.System.Data.DataColumn("nlcd_FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd_FirstName)
            Me.columnnlcd_FamilyName = New Global.System.Data.DataColumn("nlcd_FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd_FamilyName)
            Me.columnnlcd_DateOfBirth = New Global.System.Data.DataColumn("nlcd_DateOfBirth", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd_DateOfBirth)
            Me.columnObjectSecurities = New Global.System.Data.DataColumn("ObjectSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectSecurities)
            Me.columnRankSecurities = New Global.System.Data.DataColumn("RankSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRankSecurities)
            Me.columnValueSecurities = New Global.System.Data.DataColumn("ValueSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueSecurities)
            Me.columnIdentificationNumberSecurities = New Global.System.Data.DataColumn("IdentificationNumberSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberSecurities)
            Me.columnSecuritiesDescription = New Global.System.Data.DataColumn("SecuritiesDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDescription)
            Me.columnObjectIdentificationRentContracts = New Global.System.Data.DataColumn("ObjectIdentificationRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectIdentificationRentContracts)
            Me.columnRentCostsYearlyRentContracts = New Global.System.Data.DataColumn("RentCostsYearlyRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentCostsYearlyRentContracts)
            Me.columnFixedMaturityRentContracts = New Global.System.Data.DataColumn("FixedMaturityRentContracts", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFixedMaturityRentContracts)
            Me.columnMaturityInMonthsRentContracts = New Global.System.Data.DataColumn("MaturityInMonthsRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsRentContracts)
            Me.columnClosingDateRentContracts = New Global.System.Data.DataColumn("ClosingDateRentContracts", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateRentContracts)
            Me.columnIdentificationNumber = New Global.System.Data.DataColumn("IdentificationNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumber)
            Me.columnContractsOperatingLeaseNameCompany = New Global.System.Data.DataColumn("ContractsOperatingLeaseNameCompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractsOperatingLeaseNameCompany)
            Me.columnObligatoryLeaseContractYearly = New Global.System.Data.DataColumn("ObligatoryLeaseContractYearly", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObligatoryLeaseContractYearly)
            Me.columnFixedMaturityLeaseContracts = New Global.System.Data.DataColumn("FixedMaturityLeaseContracts", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFixedMaturityLeaseContracts)
            Me.columnMaturityInMonthsContractsOperatingLease = New Global.System.Data.DataColumn("MaturityInMonthsContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsContractsOperatingLease)
            Me.columnClosingDateContractsOperatingLease = New Global.System.Data.DataColumn("ClosingDateContractsOperatingLease", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateContractsOperatingLease)
            Me.columnIsVorigePeriode.DefaultValue = false
            Me.columnLegalEntityInterestInShareCapital.DefaultValue = CType("0,00",String)
            Me.columnLegalEntityInterestInVotingRights.DefaultValue = CType("0,00",String)
            Me.columnLegalEntityEquityLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnLegalEntityResultsLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnLegalEntityAccumulatedLosses.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            Me.columnRankSecurities.DefaultValue = CType("0",String)
            Me.columnValueSecurities.DefaultValue = CType("0",String)
            Me.columnRentCostsYearlyRentContracts.DefaultValue = CType("0",String)
            Me.columnFixedMaturityRentContracts.DefaultValue = CType(true,Boolean)
            Me.columnMaturityInMonthsRentContracts.DefaultValue = CType("0",String)
            Me.columnObligatoryLeaseContractYearly.DefaultValue = CType("0",String)
            Me.columnFixedMaturityLeaseContracts.DefaultValue = CType(true,Boolean)
            Me.columnMaturityInMonthsContractsOperatingLease.DefaultValue = CType("0",String)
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
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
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
            Dim ds As DataSetKredietrapportage2015 = New DataSetKredietrapportage2015()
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
        
        Private columnIsVorigePeriode As Global.System.Data.DataColumn
        
        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn
        
        Private columnBuildingIndicator As Global.System.Data.DataColumn
        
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
        Public ReadOnly Property IsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVorigePeriode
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
        Public ReadOnly Property BuildingIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuildingIndicator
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
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanged As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleting As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleted As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
