Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnIdentificationNumberPayables As Global.System.Data.DataColumn
        
        Private columnBalanceSheetValuePayables As Global.System.Data.DataColumn
        
        Private columnNamePayables As Global.System.Data.DataColumn
        
        Private columnRedemptionYearlyPayables As Global.System.Data.DataColumn
        
        Private columnInterestRateYearlyPayablesPercentage As Global.System.Data.DataColumn
        
        Private columnSecurityPayables As Global.System.Data.DataColumn
        
        Private columnCapitalSumBorrowingArrangements As Global.System.Data.DataColumn
        
        Private columnOriginalMaturityInMonthsBorrowingArrangements As Global.System.Data.DataColumn
        
        Private columnNominalCreditLimit As Global.System.Data.DataColumn
        
        Private columnAdditionalCreditLimit As Global.System.Data.DataColumn
        
        Private columnIdentificationNumberBankOverdrafts As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberPayables As String, ByVal BalanceSheetValuePayables As String, ByVal NamePayables As String, ByVal RedemptionYearlyPayables As String, ByVal InterestRateYearlyPayablesPercentage As String, ByVal SecurityPayables As Boolean, ByVal CapitalSumBorrowingArrangements As String, ByVal OriginalMaturityInMonthsBorrowingArrangements As String, ByVal NominalCreditLimit As String, ByVal AdditionalCreditLimit As String, ByVal IdentificationNumberBankOverdrafts As String) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberPayables, BalanceSheetValuePayables, NamePayables, RedemptionYearlyPayables, InterestRateYearlyPayablesPercentage, SecurityPayables, CapitalSumBorrowingArrangements, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit, IdentificationNumberBankOverdrafts}
            rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIdentificationNumberPayables = MyBase.Columns("IdentificationNumberPayables")
            Me.columnBalanceSheetValuePayables = MyBase.Columns("BalanceSheetValuePayables")
            Me.columnNamePayables = MyBase.Columns("NamePayables")
            Me.columnRedemptionYearlyPayables = MyBase.Columns("RedemptionYearlyPayables")
            Me.columnInterestRateYearlyPayablesPercentage = MyBase.Columns("InterestRateYearlyPayablesPercentage")
            Me.columnSecurityPayables = MyBase.Columns("SecurityPayables")
            Me.columnCapitalSumBorrowingArrangements = MyBase.Columns("CapitalSumBorrowingArrangements")
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = MyBase.Columns("OriginalMaturityInMonthsBorrowingArrangements")
            Me.columnNominalCreditLimit = MyBase.Columns("NominalCreditLimit")
            Me.columnAdditionalCreditLimit = MyBase.Columns("AdditionalCreditLimit")
            Me.columnIdentificationNumberBankOverdrafts = MyBase.Columns("IdentificationNumberBankOverdrafts")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberPayables = New Global.System.Data.DataColumn("IdentificationNumberPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPayables)
            Me.columnBalanceSheetValuePayables = New Global.System.Data.DataColumn("BalanceSheetValuePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValuePayables)
            Me.columnNamePayables = New Global.System.Data.DataColumn("NamePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamePayables)
            Me.columnRedemptionYearlyPayables = New Global.System.Data.DataColumn("RedemptionYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyPayables)
            Me.columnInterestRateYearlyPayablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyPayablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyPayablesPercentage)
            Me.columnSecurityPayables = New Global.System.Data.DataColumn("SecurityPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityPayables)
            Me.columnCapitalSumBorrowingArrangements = New Global.System.Data.DataColumn("CapitalSumBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalSumBorrowingArrangements)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = New Global.System.Data.DataColumn("OriginalMaturityInMonthsBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOriginalMaturityInMonthsBorrowingArrangements)
            Me.columnNominalCreditLimit = New Global.System.Data.DataColumn("NominalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNominalCreditLimit)
            Me.columnAdditionalCreditLimit = New Global.System.Data.DataColumn("AdditionalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdditionalCreditLimit)
            Me.columnIdentificationNumberBankOverdrafts = New Global.System.Data.DataColumn("IdentificationNumberBankOverdrafts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberBankOverdrafts)
            Me.columnBalanceSheetValuePayables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyPayables.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyPayablesPercentage.DefaultValue = CType("0,00",String)
            Me.columnSecurityPayables.DefaultValue = CType(false,Boolean)
            Me.columnCapitalSumBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnNominalCreditLimit.DefaultValue = CType("0",String)
            Me.columnAdditionalCreditLimit.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable"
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
    
End Class
End Namespace
