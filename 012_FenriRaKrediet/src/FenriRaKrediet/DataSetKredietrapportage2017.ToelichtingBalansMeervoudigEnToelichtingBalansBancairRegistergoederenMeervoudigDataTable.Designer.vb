Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2017
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone builds the new table through CreateInstance, which always returns
            ' this type, so the cast holds.
            Dim cln As virtualPMdtToelichtingBalansMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansMeervoudigDataTable)
            ' The typed column fields must refer to the clone's own columns, not to any set up
            ' elsewhere, so they are looked up again by name.
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' The base class calls this whenever it needs an empty table of the same kind, for
            ' example while cloning. Returning the typed class keeps copies typed.
            Return New virtualPMdtToelichtingBalansMeervoudigDataTable()
        End Function
        
        ''' <summary>
        ''' Binds each typed column field to the column of the same name in the current column
        ''' collection. A name that does not match a column added in InitClass leaves its field
        ''' Nothing, and its accessor then returns Nothing.
        ''' </summary>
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
            ' Columns are added in this order, which fixes their ordinal positions. Reordering
            ' changes the position of every later column.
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
            ' Percentages, amounts, rank and month counts are stored as String columns, not
            ' numeric ones. Nothing here parses them or checks their range.
            Me.columnLegalEntityInterestInShareCapital = New Global.System.Data.DataColumn("LegalEntityInterestInShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityInterestInShareCapital)
            Me.columnLegalEntityInterestInVotingRights = New Global.System.Data.DataColumn("LegalEntityInterestInVotingRights", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityInterestInVotingRights)
            ' The date columns get no default value, so a new row holds DBNull in them until a
            ' date is set.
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
            ' Defaults apply to each row created through NewRow before it is added. A new row
            ' counts as current period unless IsVorigePeriode is set.
            Me.columnIsVorigePeriode.DefaultValue = false
            ' These defaults are text with a comma as decimal separator. "0,00" is stored as
            ' written and is not converted, because the column type is String.
            Me.columnLegalEntityInterestInShareCapital.DefaultValue = CType("0,00",String)
            Me.columnLegalEntityInterestInVotingRights.DefaultValue = CType("0,00",String)
            Me.columnLegalEntityEquityLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnLegalEntityResultsLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnLegalEntityAccumulatedLosses.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            Me.columnRankSecurities.DefaultValue = CType("0",String)
            Me.columnValueSecurities.DefaultValue = CType("0",String)
            Me.columnRentCostsYearlyRentContracts.DefaultValue = CType("0",String)
            ' Rent and lease contracts default to a fixed maturity of True. The maturity in months
            ' still defaults to "0".
            Me.columnFixedMaturityRentContracts.DefaultValue = CType(true,Boolean)
            Me.columnMaturityInMonthsRentContracts.DefaultValue = CType("0",String)
            Me.columnObligatoryLeaseContractYearly.DefaultValue = CType("0",String)
            Me.columnFixedMaturityLeaseContracts.DefaultValue = CType(true,Boolean)
            Me.columnMaturityInMonthsContractsOperatingLease.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansMeervoudigRow() As virtualPMdtToelichtingBalansMeervoudigRow
            ' The cast holds because NewRowFromBuilder always builds the typed row. The row
            ' returned is detached and carries the column defaults until it is added to Rows.
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Every row this table creates comes from here. That is what makes the casts of e.Row
            ' in the event overrides valid.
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
            ' The base handler runs first, then the typed event is raised with the row cast to its
            ' typed class and with the same action.
            MyBase.OnRowChanged(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised before the change is committed. An exception thrown by a handler propagates
            ' back to the code that changed the row.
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
            ' Raised before the row is marked deleted, with the typed row and the action passed
            ' through unchanged.
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
            ' Rows.Remove takes the row out of the table at once instead of marking it Deleted. No
            ' pending deletion remains for a later update.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh dataset is created only to read its Namespace and its serializable schema.
            ' None of its data is used.
            Dim ds As DataSetKredietrapportage2017 = New DataSetKredietrapportage2017()
            ' Any number of XML Schema elements, from zero upward, may appear first. This is where
            ' an inline schema goes.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs and MaxOccurs are Decimal in this API. Decimal.MaxValue stands for an
            ' unbounded count.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            ' Lax processing validates these elements only when a matching declaration is known,
            ' and otherwise lets them through.
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' After the schema elements comes at least one element from the diffgram namespace.
            ' MaxOccurs is left at its default.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attribute values tie the serialized table to this dataset's namespace and to
            ' this table type. A reader can use them to pick the typed table class.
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
            ' Comparison is needed only when the set already holds a schema for this target
            ' namespace. Otherwise the dataset schema is added once at the end.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    ' A schema set can hold several schemas under one target namespace, so each
                    ' one is serialized and checked in turn.
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' The same stream is reused for every candidate schema. Truncating it
                        ' first keeps bytes from the previous candidate from being compared or
                        ' inflating the length.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different length cannot hold the same schema text, so the
                        ' byte-by-byte walk runs only when the lengths agree.
                        If (s1.Length = s2.Length) Then
                            ' Both streams were just written and sit at their ends, so they are
                            ' rewound before reading.
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' ReadByte advances both streams together. The loop stops at the first
                            ' pair that differs or when s1 runs out.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match. The existing schema is
                            ' kept and nothing is added, so the set does not receive a second
                            ' schema for the same namespace.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' This runs on every path, including the early Return inside the loop, so both
                    ' memory streams are closed whether or not a match was found.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no schema with this namespace exists yet, or none of them compared
            ' equal byte for byte.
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
        
        ''' <summary>
        ''' Typed table for the registered-asset notes. Each field holds one column so the typed
        ''' accessors avoid a lookup by name. The fields are set by InitClass or InitVars.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Declared like the other fields. The value it carries is defined by the column set up in
        ''' InitClass.
        ''' </summary>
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
            ' The table name is set before the columns are created. InitClass runs between
            ' BeginInit and EndInit so the table finishes initializing only after all columns
            ' exist.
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
            ' Copies settings from a table that belongs to a DataSet. The table must have a
            ' DataSet, because each check below reads table.DataSet.
            Me.TableName = table.TableName
            ' A value is set only where it differs from the dataset's. Settings left unset keep
            ' following the dataset.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their name string, not by instance, so two equal cultures
            ' count as the same.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are always copied, whatever the dataset holds. No columns
            ' are created in this constructor.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base constructor restores the columns from the serialized data. InitVars then
            ' binds the typed fields to them by name, because InitClass is not called on this
            ' path.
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
        
        ''' <summary>
        ''' Hidden from designers and property grids by Browsable(False). It returns the number of
        ''' rows in Rows, which also counts rows marked Deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the DataTable row events. The On... overrides raise them after the
        ''' base handling and pass the typed row.
        ''' </summary>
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
