' Defines part of the typed DataSet DataSetKredietrapportage2016: a strongly typed table of
' fourteen columns and the start of a second table that so far declares only column fields. In the
' first table, InitClass builds the columns and their defaults, and InitVars re-binds the cached
' column fields by name, for example on a clone. Rows are created through NewRow, which reaches
' NewRowFromBuilder and so yields the typed row class that the indexer and the Add overloads cast
' to. The four base row events are re-raised as typed events after the base handlers run.
' GetTypedTableSchema describes the table for XML serialization and adds the DataSet schema to the
' caller's set unless a byte-identical copy is already there.
Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvMeervoudigRow)
        
        ''' <summary>
        ''' Cached column references let the typed properties skip a lookup by name on every access.
        ''' They stay Nothing until InitClass creates the columns or InitVars re-reads them from an
        ''' existing column collection.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The only Boolean column. InitClass gives it a default of False, so a row made with
        ''' NewRow starts as False rather than DBNull.
        ''' </summary>
        Private columnIsVorigePeriode As Global.System.Data.DataColumn
        
        Private columnNameOperation As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' First of five amount columns for the current values. All five are stored as String, not
        ''' as numbers, and default to "0".
        ''' </summary>
        Private columnTurnoverOperation As Global.System.Data.DataColumn
        
        Private columnCostPriceTurnoverOperation As Global.System.Data.DataColumn
        
        Private columnPurchaseCostsOperation As Global.System.Data.DataColumn
        
        Private columnWagesSalariesSocialSecurityChargesOperation As Global.System.Data.DataColumn
        
        Private columnOtherOperatingExpensesOperation As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The second set of five amount columns, each mirroring one current-value column under the
        ''' VorigePeriode suffix. They are also Strings that default to "0".
        ''' </summary>
        Private columnTurnoverOperationVorigePeriode As Global.System.Data.DataColumn
        
        Private columnCostPriceTurnoverOperationVorigePeriode As Global.System.Data.DataColumn
        
        Private columnPurchaseCostsOperationVorigePeriode As Global.System.Data.DataColumn
        
        Private columnWagesSalariesSocialSecurityChargesOperationVorigePeriode As Global.System.Data.DataColumn
        
        Private columnOtherOperatingExpensesOperationVorigePeriode As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Returns the cached field rather than looking up the column by name, so it is Nothing if
        ''' neither InitClass nor InitVars has run on this instance.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OtherOperatingExpensesOperationVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperatingExpensesOperationVorigePeriode
            End Get
        End Property
        
        ''' <summary>
        ''' Counts every row in the Rows collection. A row marked with Delete still counts until
        ''' AcceptChanges removes it.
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
        ''' Zero-based access into Rows. An index outside 0 to Count-1 throws from the row
        ''' collection. The cast holds because NewRowFromBuilder only produces
        ''' virtualPMdtToelichtingWenvMeervoudigRow instances.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvMeervoudigRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The typed events are raised only from the OnRow overrides below, and only when at least
        ''' one handler is attached.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanging As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanged As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleting As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleted As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler
        
        ''' <summary>
        ''' The row must come from this table's NewRow and must not already belong to a table;
        ''' otherwise Rows.Add throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row in one call. The arguments follow the exact column order set up in
        ''' InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingWenvMeervoudigRow( _
                    ByVal ID As String,  _
                    ByVal GUID As String,  _
                    ByVal IsVorigePeriode As Boolean,  _
                    ByVal NameOperation As String,  _
                    ByVal TurnoverOperation As String,  _
                    ByVal CostPriceTurnoverOperation As String,  _
                    ByVal PurchaseCostsOperation As String,  _
                    ByVal WagesSalariesSocialSecurityChargesOperation As String,  _
                    ByVal OtherOperatingExpensesOperation As String,  _
                    ByVal TurnoverOperationVorigePeriode As String,  _
                    ByVal CostPriceTurnoverOperationVorigePeriode As String,  _
                    ByVal PurchaseCostsOperationVorigePeriode As String,  _
                    ByVal WagesSalariesSocialSecurityChargesOperationVorigePeriode As String,  _
                    ByVal OtherOperatingExpensesOperationVorigePeriode As String) As virtualPMdtToelichtingWenvMeervoudigRow
            ' NewRow returns a detached row that already holds the column defaults, for example
            ' False for IsVorigePeriode and "0" for each amount.
            Dim rowvirtualPMdtToelichtingWenvMeervoudigRow As virtualPMdtToelichtingWenvMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
            ' The array positions must match the column ordinals: ID is 0, GUID is 1,
            ' IsVorigePeriode is 2, and so on up to index 13. Reordering the Columns.Add calls in
            ' InitClass would silently move values into the wrong columns. An element that is
            ' Nothing leaves that column at its current value, so passing Nothing for
            ' TurnoverOperation keeps the default "0".
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, NameOperation, TurnoverOperation, CostPriceTurnoverOperation, PurchaseCostsOperation, WagesSalariesSocialSecurityChargesOperation, OtherOperatingExpensesOperation, TurnoverOperationVorigePeriode, CostPriceTurnoverOperationVorigePeriode, PurchaseCostsOperationVorigePeriode, WagesSalariesSocialSecurityChargesOperationVorigePeriode, OtherOperatingExpensesOperationVorigePeriode}
            ' Assigning ItemArray converts each value to its column type. A value that cannot be
            ' converted throws here, before the row is added.
            rowvirtualPMdtToelichtingWenvMeervoudigRow.ItemArray = columnValuesArray
            ' Adding fires OnRowChanging and then OnRowChanged with action Add, so the typed
            ' Changing and Changed events see the new row.
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvMeervoudigRow)
            Return rowvirtualPMdtToelichtingWenvMeervoudigRow
        End Function
        
        ''' <summary>
        ''' The base Clone copies structure and constraints but no rows, and it creates the new
        ''' instance through CreateInstance.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The clone is a new object whose column fields start as Nothing. Without the InitVars
            ' call that follows, every column property on the clone would return Nothing.
            Dim cln As virtualPMdtToelichtingWenvMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base class calls this whenever it needs a new, empty table of the same kind, as in
        ''' Clone. Returning this subclass keeps the copy typed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvMeervoudigDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds the fields to columns that already exist in the collection. A name lookup that
        ''' finds no column yields Nothing rather than throwing, so any column renamed in InitClass
        ''' must be renamed here too.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnNameOperation = MyBase.Columns("NameOperation")
            Me.columnTurnoverOperation = MyBase.Columns("TurnoverOperation")
            Me.columnCostPriceTurnoverOperation = MyBase.Columns("CostPriceTurnoverOperation")
            Me.columnPurchaseCostsOperation = MyBase.Columns("PurchaseCostsOperation")
            Me.columnWagesSalariesSocialSecurityChargesOperation = MyBase.Columns("WagesSalariesSocialSecurityChargesOperation")
            Me.columnOtherOperatingExpensesOperation = MyBase.Columns("OtherOperatingExpensesOperation")
            Me.columnTurnoverOperationVorigePeriode = MyBase.Columns("TurnoverOperationVorigePeriode")
            Me.columnCostPriceTurnoverOperationVorigePeriode = MyBase.Columns("CostPriceTurnoverOperationVorigePeriode")
            Me.columnPurchaseCostsOperationVorigePeriode = MyBase.Columns("PurchaseCostsOperationVorigePeriode")
            Me.columnWagesSalariesSocialSecurityChargesOperationVorigePeriode = MyBase.Columns("WagesSalariesSocialSecurityChargesOperationVorigePeriode")
            Me.columnOtherOperatingExpensesOperationVorigePeriode = MyBase.Columns("OtherOperatingExpensesOperationVorigePeriode")
        End Sub
        
        ''' <summary>
        ''' Creates the fourteen columns, all as plain elements with no expression. Their ordinals
        ''' follow the order of the Add calls, and the Add function's ItemArray relies on that
        ''' order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
            Me.columnNameOperation = New Global.System.Data.DataColumn("NameOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameOperation)
            Me.columnTurnoverOperation = New Global.System.Data.DataColumn("TurnoverOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTurnoverOperation)
            Me.columnCostPriceTurnoverOperation = New Global.System.Data.DataColumn("CostPriceTurnoverOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostPriceTurnoverOperation)
            Me.columnPurchaseCostsOperation = New Global.System.Data.DataColumn("PurchaseCostsOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseCostsOperation)
            Me.columnWagesSalariesSocialSecurityChargesOperation = New Global.System.Data.DataColumn("WagesSalariesSocialSecurityChargesOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesSalariesSocialSecurityChargesOperation)
            Me.columnOtherOperatingExpensesOperation = New Global.System.Data.DataColumn("OtherOperatingExpensesOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingExpensesOperation)
            Me.columnTurnoverOperationVorigePeriode = New Global.System.Data.DataColumn("TurnoverOperationVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTurnoverOperationVorigePeriode)
            Me.columnCostPriceTurnoverOperationVorigePeriode = New Global.System.Data.DataColumn("CostPriceTurnoverOperationVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostPriceTurnoverOperationVorigePeriode)
            Me.columnPurchaseCostsOperationVorigePeriode = New Global.System.Data.DataColumn("PurchaseCostsOperationVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseCostsOperationVorigePeriode)
            Me.columnWagesSalariesSocialSecurityChargesOperationVorigePeriode = New Global.System.Data.DataColumn("WagesSalariesSocialSecurityChargesOperationVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesSalariesSocialSecurityChargesOperationVorigePeriode)
            Me.columnOtherOperatingExpensesOperationVorigePeriode = New Global.System.Data.DataColumn("OtherOperatingExpensesOperationVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingExpensesOperationVorigePeriode)
            ' Defaults apply to rows made by NewRow. ID, GUID and NameOperation get no default, so
            ' they start as DBNull until set.
            Me.columnIsVorigePeriode.DefaultValue = CType(false,Boolean)
            Me.columnTurnoverOperation.DefaultValue = CType("0",String)
            Me.columnCostPriceTurnoverOperation.DefaultValue = CType("0",String)
            Me.columnPurchaseCostsOperation.DefaultValue = CType("0",String)
            Me.columnWagesSalariesSocialSecurityChargesOperation.DefaultValue = CType("0",String)
            Me.columnOtherOperatingExpensesOperation.DefaultValue = CType("0",String)
            Me.columnTurnoverOperationVorigePeriode.DefaultValue = CType("0",String)
            Me.columnCostPriceTurnoverOperationVorigePeriode.DefaultValue = CType("0",String)
            Me.columnPurchaseCostsOperationVorigePeriode.DefaultValue = CType("0",String)
            Me.columnWagesSalariesSocialSecurityChargesOperationVorigePeriode.DefaultValue = CType("0",String)
            Me.columnOtherOperatingExpensesOperationVorigePeriode.DefaultValue = CType("0",String)
        End Sub
        
        ''' <summary>
        ''' Typed wrapper around NewRow. The returned row stays detached, and out of Rows and Count,
        ''' until it is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingWenvMeervoudigRow() As virtualPMdtToelichtingWenvMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
        End Function
        
        ''' <summary>
        ''' The base NewRow calls this hook. Returning the typed row here is what makes the casts in
        ''' Item, the Add function and the event overrides succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingWenvMeervoudigRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the row type to the base class, which uses it when it creates arrays of rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingWenvMeervoudigRow)
        End Function
        
        ''' <summary>
        ''' Base handling runs first, so untyped RowChanged handlers on the table fire before the
        ''' typed event. The Nothing check avoids building the typed event arguments when no one
        ''' listens.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanged(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' An exception thrown by a Changing handler, typed or untyped, propagates and aborts the
        ''' pending change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanging(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' When this runs the row is already in the Deleted state. A handler can read its values
        ''' only through the Original version; reading current values throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleted(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the row is marked deleted, so handlers can still read its current values
        ''' here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleting(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out at once, unlike DataRow.Delete, so no pending deletion
        ''' remains for a later update to act on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Supplies the XML schema type for the table when it is serialized. The type has a
        ''' two-wildcard sequence plus two fixed attributes, and it ensures the caller's schema set
        ''' contains the DataSet schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh DataSet instance is created only to read its Namespace and its serializable
            ' schema; it holds no data.
            Dim ds As DataSetKredietrapportage2016 = New DataSetKredietrapportage2016()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' First wildcard: zero to unbounded elements from the XML Schema namespace, validated
            ' laxly. This leaves room for an inline schema.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' Second wildcard: exactly one element from the diffgram namespace, since MaxOccurs
            ' keeps its default of 1. This is where the row data travels.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' Fixed attribute values let a reader recognise which DataSet namespace and which
            ' typed table the XML belongs to.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtToelichtingWenvMeervoudigDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The schema is added only once. If the set already has schemas under the same target
            ' namespace, each one is compared with this one byte for byte.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' s1 is written once and reused; s2 is rewritten for each candidate schema in
                    ' the loop.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 before each write keeps bytes from an earlier, longer
                        ' candidate from leaking into the comparison.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different lengths cannot match, so those candidates are
                        ' skipped without reading any bytes.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step and stops at the first differing byte.
                            ' For example, with two 500-byte streams that differ at offset 120,
                            ' the loop ends with s1.Position at 121, which is not 500, and the
                            ' next candidate is tried.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 means an identical schema is already in the
                            ' set. The type is returned at once, without adding a duplicate.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams on every path out, including the early
                    ' Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the set has no schema under this target namespace, or when none of
            ' those schemas matched byte for byte.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class virtualPMdtOverigeToelichtingenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeToelichtingenRow)
        
        ''' <summary>
        ''' Column references for the second table, following the same cached-field pattern as the
        ''' first table. This group covers a disclosure, an outstanding amount, repayments and an
        ''' interest rate.
        ''' </summary>
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The average employee figures come as a total plus separate columns for the Netherlands
        ''' and abroad, next to a disclosure column.
        ''' </summary>
        Private columnAverageNumberEmployeesDisclosure As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployees As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesNetherlands As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesAbroad As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Three headcount columns, each expressed in FTEs according to its name.
        ''' </summary>
        Private columnNumberOfManagingDirectorsInFTEs As Global.System.Data.DataColumn
        
        Private columnNumberOfSupervisoryDirectorsInFTEs As Global.System.Data.DataColumn
        
        Private columnNumberOfBusinessPartnersInFTEs As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The remaining fields cover a deviations disclosure and three remuneration columns, one
        ''' of them an exemption description.
        ''' </summary>
        Private columnDeviationsRegulationsBasedTrueAndFairViewDisclosure As Global.System.Data.DataColumn
        
        Private columnRemunerationManagingDirectorsFormerManagingDirectors As Global.System.Data.DataColumn
        
        Private columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As Global.System.Data.DataColumn
        
        Private columnRemunerationManagingSupervisoryDirectorsExemptionDescription As Global.System.Data.DataColumn
        
    End Class
    
End Class
End Namespace
