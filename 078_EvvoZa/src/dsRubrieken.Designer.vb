Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblWerkprogrammaDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblWerkprogrammaRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblWerkprogrammaRowDeleting As tblWerkprogrammaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblWerkprogrammaRowDeleted As tblWerkprogrammaRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddtblWerkprogrammaRow(ByVal row As tblWerkprogrammaRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddtblWerkprogrammaRow( _
                    ByVal ID As String,  _
                    ByVal RubriekID As String,  _
                    ByVal RubriekOmschrijving As String,  _
                    ByVal SubRubriekID As String,  _
                    ByVal SubRubriekOmschrijving As String,  _
                    ByVal SubSubRubriekID As String,  _
                    ByVal SubSubOmschrijving As String,  _
                    ByVal RubriekSjabloon As String,  _
                    ByVal UitvoerderVerantwoordelijke As String,  _
                    ByVal UitgevoerdJN As String,  _
                    ByVal UitgevoerdDoor As String,  _
                    ByVal UitgevoerdDatum As String,  _
                    ByVal UitgevoerdCommentaar As String,  _
                    ByVal ControleVerantwoordelijke As String,  _
                    ByVal GecontroleerdJN As String,  _
                    ByVal GecontroleerdDoor As String,  _
                    ByVal gecontroleerdDatum As String,  _
                    ByVal GecontroleerdCommentaar As String,  _
                    ByVal AfwikkelaarVerantwoordelijke As String,  _
                    ByVal AfgewikkeldJN As String,  _
                    ByVal AfgewikkeldDoor As String,  _
                    ByVal Afgewikkelddatum As String,  _
                    ByVal AfgewikkeldCommentaar As String,  _
                    ByVal AantekeningTekst As String,  _
                    ByVal AantekeningAfgewikkeldJN As String,  _
                    ByVal AantekeningDoor As String,  _
                    ByVal AantekeningDatum As String,  _
                    ByVal AantekeningCategorie As String,  _
                    ByVal ReactieTekst As String,  _
                    ByVal ReactieDoor As String,  _
                    ByVal ReactieDatum As String) As tblWerkprogrammaRow
            Dim rowtblWerkprogrammaRow As tblWerkprogrammaRow = CType(Me.NewRow,tblWerkprogrammaRow)
            Dim columnValuesArray() As Object = New Object() {ID, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon, UitvoerderVerantwoordelijke, UitgevoerdJN, UitgevoerdDoor, UitgevoerdDatum, UitgevoerdCommentaar, ControleVerantwoordelijke, GecontroleerdJN, GecontroleerdDoor, gecontroleerdDatum, GecontroleerdCommentaar, AfwikkelaarVerantwoordelijke, AfgewikkeldJN, AfgewikkeldDoor, Afgewikkelddatum, AfgewikkeldCommentaar, AantekeningTekst, AantekeningAfgewikkeldJN, AantekeningDoor, AantekeningDatum, AantekeningCategorie, ReactieTekst, ReactieDoor, ReactieDatum}
            rowtblWerkprogrammaRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblWerkprogrammaRow)
            Return rowtblWerkprogrammaRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblWerkprogrammaDataTable = CType(MyBase.Clone,tblWerkprogrammaDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblWerkprogrammaDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnRubriekID = MyBase.Columns("RubriekID")
            Me.columnRubriekOmschrijving = MyBase.Columns("RubriekOmschrijving")
            Me.columnSubRubriekID = MyBase.Columns("SubRubriekID")
            Me.columnSubRubriekOmschrijving = MyBase.Columns("SubRubriekOmschrijving")
            Me.columnSubSubRubriekID = MyBase.Columns("SubSubRubriekID")
            Me.columnSubSubOmschrijving = MyBase.Columns("SubSubOmschrijving")
            Me.columnRubriekSjabloon = MyBase.Columns("RubriekSjabloon")
            Me.columnUitvoerderVerantwoordelijke = MyBase.Columns("UitvoerderVerantwoordelijke")
            Me.columnUitgevoerdJN = MyBase.Columns("UitgevoerdJN")
            Me.columnUitgevoerdDoor = MyBase.Columns("UitgevoerdDoor")
            Me.columnUitgevoerdDatum = MyBase.Columns("UitgevoerdDatum")
            Me.columnUitgevoerdCommentaar = MyBase.Columns("UitgevoerdCommentaar")
            Me.columnControleVerantwoordelijke = MyBase.Columns("ControleVerantwoordelijke")
            Me.columnGecontroleerdJN = MyBase.Columns("GecontroleerdJN")
            Me.columnGecontroleerdDoor = MyBase.Columns("GecontroleerdDoor")
            Me.columngecontroleerdDatum = MyBase.Columns("GecontroleerdDatum")
            Me.columnGecontroleerdCommentaar = MyBase.Columns("GecontroleerdCommentaar")
            Me.columnAfwikkelaarVerantwoordelijke = MyBase.Columns("AfwikkelaarVerantwoordelijke")
            Me.columnAfgewikkeldJN = MyBase.Columns("AfgewikkeldJN")
            Me.columnAfgewikkeldDoor = MyBase.Columns("AfgewikkeldDoor")
            Me.columnAfgewikkelddatum = MyBase.Columns("AfgewikkeldDatum")
            Me.columnAfgewikkeldCommentaar = MyBase.Columns("AfgewikkeldCommentaar")
            Me.columnAantekeningTekst = MyBase.Columns("AantekeningTekst")
            Me.columnAantekeningAfgewikkeldJN = MyBase.Columns("AantekeningAfgewikkeldJN")
            Me.columnAantekeningDoor = MyBase.Columns("AantekeningDoor")
            Me.columnAantekeningDatum = MyBase.Columns("AantekeningDatum")
            Me.columnAantekeningCategorie = MyBase.Columns("AantekeningCategorie")
            Me.columnReactieTekst = MyBase.Columns("ReactieTekst")
            Me.columnReactieDoor = MyBase.Columns("ReactieDoor")
            Me.columnReactieDatum = MyBase.Columns("ReactieDatum")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnRubriekID = New Global.System.Data.DataColumn("RubriekID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRubriekID)
            Me.columnRubriekOmschrijving = New Global.System.Data.DataColumn("RubriekOmschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRubriekOmschrijving)
            Me.columnSubRubriekID = New Global.System.Data.DataColumn("SubRubriekID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubRubriekID)
            Me.columnSubRubriekOmschrijving = New Global.System.Data.DataColumn("SubRubriekOmschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubRubriekOmschrijving)
            Me.columnSubSubRubriekID = New Global.System.Data.DataColumn("SubSubRubriekID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubSubRubriekID)
            Me.columnSubSubOmschrijving = New Global.System.Data.DataColumn("SubSubOmschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubSubOmschrijving)
            Me.columnRubriekSjabloon = New Global.System.Data.DataColumn("RubriekSjabloon", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRubriekSjabloon)
            Me.columnUitvoerderVerantwoordelijke = New Global.System.Data.DataColumn("UitvoerderVerantwoordelijke", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitvoerderVerantwoordelijke)
            Me.columnUitgevoerdJN = New Global.System.Data.DataColumn("UitgevoerdJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitgevoerdJN)
            Me.columnUitgevoerdDoor = New Global.System.Data.DataColumn("UitgevoerdDoor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitgevoerdDoor)
            Me.columnUitgevoerdDatum = New Global.System.Data.DataColumn("UitgevoerdDatum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitgevoerdDatum)
            Me.columnUitgevoerdCommentaar = New Global.System.Data.DataColumn("UitgevoerdCommentaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitgevoerdCommentaar)
            Me.columnControleVerantwoordelijke = New Global.System.Data.DataColumn("ControleVerantwoordelijke", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnControleVerantwoordelijke)
            Me.columnGecontroleerdJN = New Global.System.Data.DataColumn("GecontroleerdJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGecontroleerdJN)
            Me.columnGecontroleerdDoor = New Global.System.Data.DataColumn("GecontroleerdDoor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGecontroleerdDoor)
            Me.columngecontroleerdDatum = New Global.System.Data.DataColumn("GecontroleerdDatum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columngecontroleerdDatum.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "gecontroleerdDatum")
            Me.columngecontroleerdDatum.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "gecontroleerdDatumColumn")
            Me.columngecontroleerdDatum.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columngecontroleerdDatum")
            Me.columngecontroleerdDatum.ExtendedProperties.Add("Generator_UserColumnName", "GecontroleerdDatum")
            MyBase.Columns.Add(Me.columngecontroleerdDatum)
            Me.columnGecontroleerdCommentaar = New Global.System.Data.DataColumn("GecontroleerdCommentaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGecontroleerdCommentaar)
            Me.columnAfwikkelaarVerantwoordelijke = New Global.System.Data.DataColumn("AfwikkelaarVerantwoordelijke", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfwikkelaarVerantwoordelijke)
            Me.columnAfgewikkeldJN = New Global.System.Data.DataColumn("AfgewikkeldJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfgewikkeldJN)
            Me.columnAfgewikkeldDoor = New Global.System.Data.DataColumn("AfgewikkeldDoor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfgewikkeldDoor)
            Me.columnAfgewikkelddatum = New Global.System.Data.DataColumn("AfgewikkeldDatum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnAfgewikkelddatum.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Afgewikkelddatum")
            Me.columnAfgewikkelddatum.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "AfgewikkelddatumColumn")
            Me.columnAfgewikkelddatum.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnAfgewikkelddatum")
            Me.columnAfgewikkelddatum.ExtendedProperties.Add("Generator_UserColumnName", "AfgewikkeldDatum")
            MyBase.Columns.Add(Me.columnAfgewikkelddatum)
            Me.columnAfgewikkeldCommentaar = New Global.System.Data.DataColumn("AfgewikkeldCommentaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfgewikkeldCommentaar)
            Me.columnAantekeningTekst = New Global.System.Data.DataColumn("AantekeningTekst", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantekeningTekst)
            Me.columnAantekeningAfgewikkeldJN = New Global.System.Data.DataColumn("AantekeningAfgewikkeldJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantekeningAfgewikkeldJN)
            Me.columnAantekeningDoor = New Global.System.Data.DataColumn("AantekeningDoor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantekeningDoor)
            Me.columnAantekeningDatum = New Global.System.Data.DataColumn("AantekeningDatum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantekeningDatum)
            Me.columnAantekeningCategorie = New Global.System.Data.DataColumn("AantekeningCategorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantekeningCategorie)
            Me.columnReactieTekst = New Global.System.Data.DataColumn("ReactieTekst", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactieTekst)
            Me.columnReactieDoor = New Global.System.Data.DataColumn("ReactieDoor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactieDoor)
            Me.columnReactieDatum = New Global.System.Data.DataColumn("ReactieDatum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactieDatum)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblWerkprogrammaRow() As tblWerkprogrammaRow
            Return CType(Me.NewRow,tblWerkprogrammaRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblWerkprogrammaRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblWerkprogrammaRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblWerkprogrammaRowChangedEvent) Is Nothing) Then
                RaiseEvent tblWerkprogrammaRowChanged(Me, New tblWerkprogrammaRowChangeEvent(CType(e.Row,tblWerkprogrammaRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblWerkprogrammaRowChangingEvent) Is Nothing) Then
                RaiseEvent tblWerkprogrammaRowChanging(Me, New tblWerkprogrammaRowChangeEvent(CType(e.Row,tblWerkprogrammaRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblWerkprogrammaRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblWerkprogrammaRowDeleted(Me, New tblWerkprogrammaRowChangeEvent(CType(e.Row,tblWerkprogrammaRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblWerkprogrammaRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblWerkprogrammaRowDeleting(Me, New tblWerkprogrammaRowChangeEvent(CType(e.Row,tblWerkprogrammaRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblWerkprogrammaRow(ByVal row As tblWerkprogrammaRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsRubrieken = New dsRubrieken()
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
            attribute2.FixedValue = "tblWerkprogrammaDataTable"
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
    Partial Public Class tblAantekeningenDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblAantekeningenRow)
        
        Private columnDatumAantekening As Global.System.Data.DataColumn
        
        Private columnVoltooid As Global.System.Data.DataColumn
        
        Private columnSoort As Global.System.Data.DataColumn
        
        Private columnAPJaar As Global.System.Data.DataColumn
        
        Private columnWeekNr As Global.System.Data.DataColumn
        
        Private columnDoorAantekening As Global.System.Data.DataColumn
        
        Private columnZoekcode As Global.System.Data.DataColumn
        
        Private columnBedrijfsNaam As Global.System.Data.DataColumn
        
        Private columnKlantNr As Global.System.Data.DataColumn
        
        Private columnAantekening As Global.System.Data.DataColumn
        
        Private columnReactie As Global.System.Data.DataColumn
        
        Private columnDoorReactie As Global.System.Data.DataColumn
        
        Private columnDatumReactie As Global.System.Data.DataColumn
        
        Private columnInstructieID As Global.System.Data.DataColumn
        
        Private columnInstructie As Global.System.Data.DataColumn
        
        Private columnSubRubriekId As Global.System.Data.DataColumn
        
        Private columnHoofdRubriekId As Global.System.Data.DataColumn
        
        Private columnRubriekSchema As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblAantekeningen"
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
        Public ReadOnly Property DatumAantekeningColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumAantekening
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VoltooidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltooid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SoortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoort
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property APJaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAPJaar
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WeekNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeekNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DoorAantekeningColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDoorAantekening
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ZoekcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZoekcode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BedrijfsNaamColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBedrijfsNaam
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KlantNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKlantNr
            End Get
        End Property
        
    End Class
    
End Class
