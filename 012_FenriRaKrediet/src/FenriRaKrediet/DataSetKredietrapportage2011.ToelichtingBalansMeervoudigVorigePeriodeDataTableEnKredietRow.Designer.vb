Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow( _
                    ByVal ID As String,  _
                    ByVal GUID As String,  _
                    ByVal EntityReasonConsolidation As String,  _
                    ByVal EntityReasonUseDifferentAccountingPoliciesThanConsolidated As String,  _
                    ByVal EntityName As String,  _
                    ByVal EntityLocation As String,  _
                    ByVal RegistrationChamberOfCommerce As String,  _
                    ByVal EntityInterestInShareCapital As String,  _
                    ByVal EntityInterestInVotingRights As String,  _
                    ByVal EntityDateLastFinancialStatements As String,  _
                    ByVal EntityEquityLastFinancialStatements As String,  _
                    ByVal EntityResultsLastFinancialStatements As String,  _
                    ByVal EntityReasonNonConsolidation As String,  _
                    ByVal EntityLiabilityDisclosure As String,  _
                    ByVal EntityAccumulatedLosses As String,  _
                    ByVal EntityReasonDeviationNetAssetValue As String,  _
                    ByVal EntityDisclosureOther As String,  _
                    ByVal EquityBusinessNaturalPerson As String,  _
                    ByVal nlcd_FamilyName As String,  _
                    ByVal ObjectSecurities As String,  _
                    ByVal RankSecurities As String,  _
                    ByVal ValueSecurities As String,  _
                    ByVal SecuritiesDescription As String,  _
                    ByVal ObjectIdentificationRentContracts As String,  _
                    ByVal MaturityInMonthsRentContracts As String,  _
                    ByVal ClosingDateRentContracts As String,  _
                    ByVal RentCostsYearlyRentContracts As String,  _
                    ByVal NameCompany As String,  _
                    ByVal MaturityInMonthsContractsOperatingLease As String,  _
                    ByVal ObligatoryLeaseContractYearly As String,  _
                    ByVal ClosingDateContractsOperatingLease As String) As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, EntityReasonConsolidation, EntityReasonUseDifferentAccountingPoliciesThanConsolidated, EntityName, EntityLocation, RegistrationChamberOfCommerce, EntityInterestInShareCapital, EntityInterestInVotingRights, EntityDateLastFinancialStatements, EntityEquityLastFinancialStatements, EntityResultsLastFinancialStatements, EntityReasonNonConsolidation, EntityLiabilityDisclosure, EntityAccumulatedLosses, EntityReasonDeviationNetAssetValue, EntityDisclosureOther, EquityBusinessNaturalPerson, nlcd_FamilyName, ObjectSecurities, RankSecurities, ValueSecurities, SecuritiesDescription, ObjectIdentificationRentContracts, MaturityInMonthsRentContracts, ClosingDateRentContracts, RentCostsYearlyRentContracts, NameCompany, MaturityInMonthsContractsOperatingLease, ObligatoryLeaseContractYearly, ClosingDateContractsOperatingLease}
            rowvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnEntityReasonConsolidation = MyBase.Columns("EntityReasonConsolidation")
            Me.columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated = MyBase.Columns("EntityReasonUseDifferentAccountingPoliciesThanConsolidated")
            Me.columnEntityName = MyBase.Columns("EntityName")
            Me.columnEntityLocation = MyBase.Columns("EntityLocation")
            Me.columnRegistrationChamberOfCommerce = MyBase.Columns("RegistrationChamberOfCommerce")
            Me.columnEntityInterestInShareCapital = MyBase.Columns("EntityInterestInShareCapital")
            Me.columnEntityInterestInVotingRights = MyBase.Columns("EntityInterestInVotingRights")
            Me.columnEntityDateLastFinancialStatements = MyBase.Columns("EntityDateLastFinancialStatements")
            Me.columnEntityEquityLastFinancialStatements = MyBase.Columns("EntityEquityLastFinancialStatements")
            Me.columnEntityResultsLastFinancialStatements = MyBase.Columns("EntityResultsLastFinancialStatements")
            Me.columnEntityReasonNonConsolidation = MyBase.Columns("EntityReasonNonConsolidation")
            Me.columnEntityLiabilityDisclosure = MyBase.Columns("EntityLiabilityDisclosure")
            Me.columnEntityAccumulatedLosses = MyBase.Columns("EntityAccumulatedLosses")
            Me.columnEntityReasonDeviationNetAssetValue = MyBase.Columns("EntityReasonDeviationNetAssetValue")
            Me.columnEntityDisclosureOther = MyBase.Columns("EntityDisclosureOther")
            Me.columnEquityBusinessNaturalPerson = MyBase.Columns("EquityBusinessNaturalPerson")
            Me.columnnlcd_FamilyName = MyBase.Columns("nlcd_FamilyName")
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
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnEntityReasonConsolidation = New Global.System.Data.DataColumn("EntityReasonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonConsolidation)
            Me.columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated = New Global.System.Data.DataColumn("EntityReasonUseDifferentAccountingPoliciesThanConsolidated", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated)
            Me.columnEntityName = New Global.System.Data.DataColumn("EntityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityName)
            Me.columnEntityLocation = New Global.System.Data.DataColumn("EntityLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLocation)
            Me.columnRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("RegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistrationChamberOfCommerce)
            Me.columnEntityInterestInShareCapital = New Global.System.Data.DataColumn("EntityInterestInShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityInterestInShareCapital)
            Me.columnEntityInterestInVotingRights = New Global.System.Data.DataColumn("EntityInterestInVotingRights", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityInterestInVotingRights)
            Me.columnEntityDateLastFinancialStatements = New Global.System.Data.DataColumn("EntityDateLastFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityDateLastFinancialStatements)
            Me.columnEntityEquityLastFinancialStatements = New Global.System.Data.DataColumn("EntityEquityLastFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityEquityLastFinancialStatements)
            Me.columnEntityResultsLastFinancialStatements = New Global.System.Data.DataColumn("EntityResultsLastFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityResultsLastFinancialStatements)
            Me.columnEntityReasonNonConsolidation = New Global.System.Data.DataColumn("EntityReasonNonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonNonConsolidation)
            Me.columnEntityLiabilityDisclosure = New Global.System.Data.DataColumn("EntityLiabilityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLiabilityDisclosure)
            Me.columnEntityAccumulatedLosses = New Global.System.Data.DataColumn("EntityAccumulatedLosses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityAccumulatedLosses)
            Me.columnEntityReasonDeviationNetAssetValue = New Global.System.Data.DataColumn("EntityReasonDeviationNetAssetValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonDeviationNetAssetValue)
            Me.columnEntityDisclosureOther = New Global.System.Data.DataColumn("EntityDisclosureOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityDisclosureOther)
            Me.columnEquityBusinessNaturalPerson = New Global.System.Data.DataColumn("EquityBusinessNaturalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPerson)
            Me.columnnlcd_FamilyName = New Global.System.Data.DataColumn("nlcd_FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd_FamilyName)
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
            Me.columnEntityInterestInShareCapital.DefaultValue = CType("0,00",String)
            Me.columnEntityInterestInVotingRights.DefaultValue = CType("0,00",String)
            Me.columnEntityEquityLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnEntityResultsLastFinancialStatements.DefaultValue = CType("0",String)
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
        Public Function NewvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtKredietRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtKrediet As virtualPMdtKredietDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtKrediet = CType(Me.Table,virtualPMdtKredietDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlgemeenBuitenlandsAdres() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenBuitenlandsAdres' in table 'virtualPMdtKrediet' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixJaar() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixJaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixJaar' in table 'virtualPMdtKrediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixJaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixPeriode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixPeriode' in table 'virtualPMdtKrediet' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
