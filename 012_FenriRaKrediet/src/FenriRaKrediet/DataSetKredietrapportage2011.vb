' Defines typed DataTables inside a typed DataSet, one table per kind of note, each holding one
' row per entity, register item or contract, with every column stored as a string. A table built
' fresh creates and adds its columns in InitClass. A table rebuilt from serialized data re-binds
' its cached column fields by name in InitVars, and the typed accessors then return those fields.
' Rows are created only through NewRowFromBuilder, so every row is the typed row class, and the
' row-event overrides forward base notifications to typed events after the base handler runs.
' GetTypedTableSchema describes a table to XML serialization and adds the DataSet's schema to the
' caller's set unless an equal copy is found there.
Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)
        
        ''' <summary>
        ''' Each column field caches a reference to one DataColumn of this table so the typed
        ''' accessors avoid a lookup by name. InitClass fills these fields on fresh construction and
        ''' InitVars fills them after deserialization. Until one of them runs, every field is
        ''' Nothing.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnEntityReasonConsolidation As Global.System.Data.DataColumn
        
        Private columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated As Global.System.Data.DataColumn
        
        Private columnEntityName As Global.System.Data.DataColumn
        
        Private columnEntityLocation As Global.System.Data.DataColumn
        
        Private columnRegistrationChamberOfCommerce As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Holds a percentage-like figure as text. InitClass gives it the default "0,00", which
        ''' uses a comma as the decimal separator, and no numeric parsing takes place because the
        ''' column type is String.
        ''' </summary>
        Private columnEntityInterestInShareCapital As Global.System.Data.DataColumn
        
        Private columnEntityInterestInVotingRights As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Dates in this table, such as this one and the two closing-date columns, are plain
        ''' strings with no default, so they stay DBNull until set.
        ''' </summary>
        Private columnEntityDateLastFinancialStatements As Global.System.Data.DataColumn
        
        Private columnEntityEquityLastFinancialStatements As Global.System.Data.DataColumn
        
        Private columnEntityResultsLastFinancialStatements As Global.System.Data.DataColumn
        
        Private columnEntityReasonNonConsolidation As Global.System.Data.DataColumn
        
        Private columnEntityLiabilityDisclosure As Global.System.Data.DataColumn
        
        Private columnEntityAccumulatedLosses As Global.System.Data.DataColumn
        
        Private columnEntityReasonDeviationNetAssetValue As Global.System.Data.DataColumn
        
        Private columnEntityDisclosureOther As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPerson As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Keeps its name exactly as spelled here, because InitVars finds the column by this exact
        ''' string and a renamed column would leave the field Nothing.
        ''' </summary>
        Private columnnlcd_FamilyName As Global.System.Data.DataColumn
        
        Private columnObjectSecurities As Global.System.Data.DataColumn
        
        Private columnRankSecurities As Global.System.Data.DataColumn
        
        Private columnValueSecurities As Global.System.Data.DataColumn
        
        Private columnSecuritiesDescription As Global.System.Data.DataColumn
        
        Private columnObjectIdentificationRentContracts As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Maturity in months is text as well. Arithmetic on it requires the caller to convert the
        ''' string, which is "0" by default.
        ''' </summary>
        Private columnMaturityInMonthsRentContracts As Global.System.Data.DataColumn
        
        Private columnClosingDateRentContracts As Global.System.Data.DataColumn
        
        Private columnRentCostsYearlyRentContracts As Global.System.Data.DataColumn
        
        Private columnNameCompany As Global.System.Data.DataColumn
        
        Private columnMaturityInMonthsContractsOperatingLease As Global.System.Data.DataColumn
        
        Private columnObligatoryLeaseContractYearly As Global.System.Data.DataColumn
        
        Private columnClosingDateContractsOperatingLease As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            ' Re-binds each field to a column that already exists, as after deserialization, by
            ' looking it up by name. The DataColumnCollection string indexer returns Nothing for
            ' an unknown name, so a column missing from the incoming data leaves its field Nothing
            ' instead of throwing.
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
            ' Each column is created as String with no expression and mapped as an XML element,
            ' then added right away. The order of these Add calls fixes the ordinals, ID at 0
            ' through ClosingDateContractsOperatingLease at 30, for 31 columns in all. Reordering
            ' them changes positional access and the XML element order.
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnEntityReasonConsolidation = New Global.System.Data.DataColumn("EntityReasonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonConsolidation)
            ' The column name string must match the field's partner lookup in InitVars exactly, or
            ' a deserialized table will not find this column.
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
            ' This column has no default value, so like the other text-only columns it starts as
            ' DBNull on a new row.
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
            ' Defaults apply to rows made by NewRow. Two columns start as "0,00", ten start as
            ' "0", and the remaining 19 of the 31 columns start as DBNull. Because every column is
            ' a string, "0,00" and "0" are stored exactly as written, with no conversion.
            Me.columnEntityInterestInShareCapital.DefaultValue = CType("0,00",String)
            Me.columnEntityInterestInVotingRights.DefaultValue = CType("0,00",String)
            Me.columnEntityEquityLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnEntityResultsLastFinancialStatements.DefaultValue = CType("0",String)
            Me.columnEntityAccumulatedLosses.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            ' Rank and value of securities default to the text "0" rather than to a number, so
            ' comparisons on them are string comparisons unless the caller converts.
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
            ' NewRow makes the base table call NewRowFromBuilder, so the object returned is
            ' already the typed row and this cast succeeds. The row is detached and carries the
            ' defaults until it is added to Rows.
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base table calls this for every row it materializes, including rows loaded from
            ' XML or a reader. This guarantees the casts in the event overrides and in typed
            ' indexers hold.
            Return New virtualPMdtToelichtingBalansMeervoudigRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Reports the typed row class to the base table, so the base code that needs the row
            ' type uses this class instead of plain DataRow.
            Return GetType(virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call comes first, so handlers on the untyped RowChanged event run before
            ' the typed event is raised.
            MyBase.OnRowChanged(e)
            ' The event's backing delegate is Nothing when nobody has subscribed. Testing it first
            ' avoids building a change-event object that no one would receive.
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowChangedEvent) Is Nothing) Then
                ' The e.Row cast relies on NewRowFromBuilder having produced every row, and
                ' e.Action passes through unchanged.
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Runs before a row change is committed, with the same base-first order and subscriber
            ' check as OnRowChanged.
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires after a row is marked deleted. The row is still reachable through e.Row for
            ' handlers, but its current values are no longer readable.
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires before deletion, following the same pattern of base handler first, then the
            ' typed event only when subscribers exist.
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
            ' DataRowCollection.Remove drops the row from the table outright instead of marking it
            ' Deleted. No deletion remains recorded for a later AcceptChanges or data adapter
            ' update; calling Delete on the row keeps that record.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' Builds the schema type XML serialization uses for this table. The type is a sequence
            ' of an open element slot followed by one diffgram element, with two fixed attributes
            ' naming the DataSet namespace and this table type.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway DataSet instance exists only to read its Namespace and its serializable
            ' schema, and no data is placed in it.
            Dim ds As DataSetKredietrapportage2011 = New DataSetKredietrapportage2011()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The first wildcard accepts any number of elements from the XML Schema namespace,
            ' from zero upward. Decimal.MaxValue is the XmlSchemaAny way of saying unbounded, and
            ' Lax validates an element only where a declaration is known.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The second wildcard requires at least one element from the diffgram namespace.
            ' MaxOccurs is left at its default of one.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' A fixed attribute value ties the serialized table to the DataSet namespace, so a
            ' reader can match it back to this DataSet type.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' The table type name is fixed here as a literal string. Renaming the class without
            ' changing this string leaves the schema naming the old type.
            attribute2.FixedValue = "virtualPMdtToelichtingBalansMeervoudigDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' GetSchemaSerializable returns the whole DataSet schema. Adding it to xs lets the
            ' referenced table type be resolved.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When the set already holds schemas for the same target namespace, they are compared
            ' with this one so an equal copy is not added twice.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DataSet schema is written once into s1, and each candidate is then
                    ' serialized into s2 for comparison.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 before each write is needed so bytes from a longer earlier
                        ' candidate do not remain at the end and distort the length test.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal lengths are checked first as a cheap filter. For example, a
                        ' 480-byte candidate against a 500-byte schema is skipped without reading
                        ' any bytes.
                        If (s1.Length = s2.Length) Then
                            ' Both streams are rewound because writing left them at their ends,
                            ' and the byte scan must start at position zero.
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads one byte from each stream per pass and stops at the end of s1
                            ' or at the first pair that differs. The loop body is empty because
                            ' ReadByte advances both positions itself. For example, with two
                            ' 500-byte streams that differ at byte 200, the scan stops with
                            ' s1.Position at 201.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match. The method then returns
                            ' without adding dsSchema, leaving the existing copy in xs.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both memory streams on every path, including the
                    ' early Return from inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate matched, so the DataSet schema
            ' is added and the same type is returned as in the match case.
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
        ''' Nine cached column references for the register table, filled by InitClass on
        ''' construction and by InitVars after deserialization, as in the first table. The
        ''' XmlSchemaProvider attribute on this class points XML serialization to a shared method
        ''' named GetTypedTableSchema.
        ''' </summary>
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
            ' TableName is set before InitClass, and BeginInit and EndInit put the table in
            ' initialization mode while its columns are added.
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            ' Copies settings from an existing table without copying its columns or rows. The
            ' source must belong to a DataSet, because its DataSet properties are read.
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are set only when the source table overrides its
            ' DataSet. Otherwise they are left unset so they keep following whichever DataSet this
            ' table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name text. A table with locale "nl-NL" in a DataSet
            ' with "en-US" therefore gets its own Locale, while a matching name leaves Locale
            ' inherited.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, since neither depends on the
            ' DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base constructor restores columns and rows from the serialization info. InitVars
            ' then only re-binds the fields by name, and InitClass is not called, so columns are
            ' not added a second time.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                ' Each column accessor returns the cached field and does no lookup. It returns
                ' Nothing if InitVars did not find a column by that name.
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
                ' Registry numbers are text, so leading zeros or separators in them are kept
                ' exactly as entered.
                Return Me.columnRegistryNumberRegisterBoundGood
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PurchaseValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                ' Purchase value is a column reference like the others. How its contents are typed
                ' and defaulted is decided where the column is created, not here.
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
                ' Long names like this one appear unchanged in the column name strings, so lookups
                ' by name must use the full spelling.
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
                ' Row count straight from the Rows collection, including rows marked Deleted that
                ' have not yet been accepted. Browsable(false) keeps it out of designer property
                ' grids.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Get
                ' The default property lets callers write table(i) and get the typed row. An index
                ' outside 0 to Count minus 1 throws from the Rows indexer, and the cast holds
                ' because rows come from the typed builder.
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Handlers receive the typed row instead of a plain DataRow. Declaring the event creates a
        ''' backing delegate field with an Event suffix, which the raising code tests for Nothing
        ''' before building the event arguments.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
