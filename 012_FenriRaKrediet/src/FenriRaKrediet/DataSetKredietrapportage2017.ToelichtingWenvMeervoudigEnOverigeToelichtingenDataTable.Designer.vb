Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2017
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvMeervoudigRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OtherOperatingExpensesOperationVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperatingExpensesOperationVorigePeriode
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingWenvMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal NameOperation As String, ByVal TurnoverOperation As String, ByVal CostPriceTurnoverOperation As String, ByVal PurchaseCostsOperation As String, ByVal WagesSalariesSocialSecurityChargesOperation As String, ByVal OtherOperatingExpensesOperation As String, ByVal TurnoverOperationVorigePeriode As String, ByVal CostPriceTurnoverOperationVorigePeriode As String, ByVal PurchaseCostsOperationVorigePeriode As String, ByVal WagesSalariesSocialSecurityChargesOperationVorigePeriode As String, ByVal OtherOperatingExpensesOperationVorigePeriode As String) As virtualPMdtToelichtingWenvMeervoudigRow
            Dim rowvirtualPMdtToelichtingWenvMeervoudigRow As virtualPMdtToelichtingWenvMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, NameOperation, TurnoverOperation, CostPriceTurnoverOperation, PurchaseCostsOperation, WagesSalariesSocialSecurityChargesOperation, OtherOperatingExpensesOperation, TurnoverOperationVorigePeriode, CostPriceTurnoverOperationVorigePeriode, PurchaseCostsOperationVorigePeriode, WagesSalariesSocialSecurityChargesOperationVorigePeriode, OtherOperatingExpensesOperationVorigePeriode}
            rowvirtualPMdtToelichtingWenvMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvMeervoudigRow)
            Return rowvirtualPMdtToelichtingWenvMeervoudigRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingWenvMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvMeervoudigDataTable()
        End Function
        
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
            Me.columnIsVorigePeriode.DefaultValue = false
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingWenvMeervoudigRow() As virtualPMdtToelichtingWenvMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingWenvMeervoudigRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingWenvMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanged(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanging(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleted(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleting(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2017 = New DataSetKredietrapportage2017()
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
            attribute2.FixedValue = "virtualPMdtToelichtingWenvMeervoudigDataTable"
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
    Partial Public Class virtualPMdtOverigeToelichtingenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeToelichtingenRow)
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As Global.System.Data.DataColumn
        
        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesDisclosure As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployees As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesNetherlands As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesAbroad As Global.System.Data.DataColumn
        
        Private columnNumberOfManagingDirectorsInFTEs As Global.System.Data.DataColumn
        
        Private columnNumberOfSupervisoryDirectorsInFTEs As Global.System.Data.DataColumn
        
        Private columnNumberOfBusinessPartnersInFTEs As Global.System.Data.DataColumn
        
        Private columnDeviationsRegulationsBasedTrueAndFairViewDisclosure As Global.System.Data.DataColumn
        
        Private columnRemunerationManagingDirectorsFormerManagingDirectors As Global.System.Data.DataColumn
        
        Private columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As Global.System.Data.DataColumn
        
        Private columnRemunerationManagingSupervisoryDirectorsExemptionDescription As Global.System.Data.DataColumn
        
    End Class
    
End Class
End Namespace
