Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVerlofPerWeekDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVerlofPerWeekRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnPersoonID = MyBase.Columns("PersoonID")
            Me.columnNaamPersoneel = MyBase.Columns("NaamPersoneel")
            Me.columnJaar = MyBase.Columns("Jaar")
            Me.columnWeek = MyBase.Columns("Week")
            Me.columnWeekSort = MyBase.Columns("WeekSort")
            Me.columnWerkcode = MyBase.Columns("Werkcode")
            Me.columnOmschrijving = MyBase.Columns("Omschrijving")
            Me.columnRechtVV = MyBase.Columns("RechtVV")
            Me.columnRechtATV = MyBase.Columns("RechtATV")
            Me.columnRechtSV = MyBase.Columns("RechtSV")
            Me.columnDatumMa = MyBase.Columns("DatumMa")
            Me.columnDatumDi = MyBase.Columns("DatumDi")
            Me.columnDatumWo = MyBase.Columns("DatumWo")
            Me.columnDatumDo = MyBase.Columns("DatumDo")
            Me.columnDatumVr = MyBase.Columns("DatumVr")
            Me.columnDatumZa = MyBase.Columns("DatumZa")
            Me.columnDatumZo = MyBase.Columns("DatumZo")
            Me.columnGeplandMa = MyBase.Columns("GeplandMa")
            Me.columnGeplandDi = MyBase.Columns("GeplandDi")
            Me.columnGeplandWo = MyBase.Columns("GeplandWo")
            Me.columnGeplandDo = MyBase.Columns("GeplandDo")
            Me.columnGeplandVr = MyBase.Columns("GeplandVr")
            Me.columnGeplandZa = MyBase.Columns("GeplandZa")
            Me.columnGeplandZo = MyBase.Columns("GeplandZo")
            Me.columnUrenMa = MyBase.Columns("UrenMa")
            Me.columnUrenDi = MyBase.Columns("UrenDi")
            Me.columnUrenWo = MyBase.Columns("UrenWo")
            Me.columnUrenDo = MyBase.Columns("UrenDo")
            Me.columnUrenVr = MyBase.Columns("UrenVr")
            Me.columnUrenZa = MyBase.Columns("UrenZa")
            Me.columnUrenZo = MyBase.Columns("UrenZo")
            Me.columnGetoondVerloftype = MyBase.Columns("GetoondVerloftype")
            Me.columnOpgenomenVV = MyBase.Columns("OpgenomenVV")
            Me.columnOpgenomenATV = MyBase.Columns("OpgenomenATV")
            Me.columnOpgenomenSV = MyBase.Columns("OpgenomenSV")
            Me.columnOpgenomenBV = MyBase.Columns("OpgenomenBV")
            Me.columnOpgenomenZV = MyBase.Columns("OpgenomenZV")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnPersoonID = New Global.System.Data.DataColumn("PersoonID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPersoonID)
            Me.columnNaamPersoneel = New Global.System.Data.DataColumn("NaamPersoneel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNaamPersoneel)
            Me.columnJaar = New Global.System.Data.DataColumn("Jaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJaar)
            Me.columnWeek = New Global.System.Data.DataColumn("Week", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeek)
            Me.columnWeekSort = New Global.System.Data.DataColumn("WeekSort", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeekSort)
            Me.columnWerkcode = New Global.System.Data.DataColumn("Werkcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkcode)
            Me.columnOmschrijving = New Global.System.Data.DataColumn("Omschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOmschrijving)
            Me.columnRechtVV = New Global.System.Data.DataColumn("RechtVV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRechtVV)
            Me.columnRechtATV = New Global.System.Data.DataColumn("RechtATV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRechtATV)
            Me.columnRechtSV = New Global.System.Data.DataColumn("RechtSV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRechtSV)
            Me.columnDatumMa = New Global.System.Data.DataColumn("DatumMa", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumMa)
            Me.columnDatumDi = New Global.System.Data.DataColumn("DatumDi", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumDi)
            Me.columnDatumWo = New Global.System.Data.DataColumn("DatumWo", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumWo)
            Me.columnDatumDo = New Global.System.Data.DataColumn("DatumDo", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumDo)
            Me.columnDatumVr = New Global.System.Data.DataColumn("DatumVr", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumVr)
            Me.columnDatumZa = New Global.System.Data.DataColumn("DatumZa", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumZa)
            Me.columnDatumZo = New Global.System.Data.DataColumn("DatumZo", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumZo)
            Me.columnGeplandMa = New Global.System.Data.DataColumn("GeplandMa", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandMa)
            Me.columnGeplandDi = New Global.System.Data.DataColumn("GeplandDi", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandDi)
            Me.columnGeplandWo = New Global.System.Data.DataColumn("GeplandWo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandWo)
            Me.columnGeplandDo = New Global.System.Data.DataColumn("GeplandDo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandDo)
            Me.columnGeplandVr = New Global.System.Data.DataColumn("GeplandVr", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandVr)
            Me.columnGeplandZa = New Global.System.Data.DataColumn("GeplandZa", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandZa)
            Me.columnGeplandZo = New Global.System.Data.DataColumn("GeplandZo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeplandZo)
            Me.columnUrenMa = New Global.System.Data.DataColumn("UrenMa", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenMa)
            Me.columnUrenDi = New Global.System.Data.DataColumn("UrenDi", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenDi)
            Me.columnUrenWo = New Global.System.Data.DataColumn("UrenWo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenWo)
            Me.columnUrenDo = New Global.System.Data.DataColumn("UrenDo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenDo)
            Me.columnUrenVr = New Global.System.Data.DataColumn("UrenVr", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenVr)
            Me.columnUrenZa = New Global.System.Data.DataColumn("UrenZa", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenZa)
            Me.columnUrenZo = New Global.System.Data.DataColumn("UrenZo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenZo)
            Me.columnGetoondVerloftype = New Global.System.Data.DataColumn("GetoondVerloftype", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGetoondVerloftype)
            Me.columnOpgenomenVV = New Global.System.Data.DataColumn("OpgenomenVV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpgenomenVV)
            Me.columnOpgenomenATV = New Global.System.Data.DataColumn("OpgenomenATV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpgenomenATV)
            Me.columnOpgenomenSV = New Global.System.Data.DataColumn("OpgenomenSV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpgenomenSV)
            Me.columnOpgenomenBV = New Global.System.Data.DataColumn("OpgenomenBV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpgenomenBV)
            Me.columnOpgenomenZV = New Global.System.Data.DataColumn("OpgenomenZV", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpgenomenZV)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblVerlofPerWeekRow() As tblVerlofPerWeekRow
            Return CType(Me.NewRow,tblVerlofPerWeekRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblVerlofPerWeekRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblVerlofPerWeekRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblVerlofPerWeekRowChanged(Me, New tblVerlofPerWeekRowChangeEvent(CType(e.Row,tblVerlofPerWeekRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblVerlofPerWeekRowChanging(Me, New tblVerlofPerWeekRowChangeEvent(CType(e.Row,tblVerlofPerWeekRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblVerlofPerWeekRowDeleted(Me, New tblVerlofPerWeekRowChangeEvent(CType(e.Row,tblVerlofPerWeekRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblVerlofPerWeekRowDeleting(Me, New tblVerlofPerWeekRowChangeEvent(CType(e.Row,tblVerlofPerWeekRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblVerlofPerWeekRow(ByVal row As tblVerlofPerWeekRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsVerlofUrenStaat = New dsVerlofUrenStaat()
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
            attribute2.FixedValue = "tblVerlofPerWeekDataTable"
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
    Partial Public Class tblVerlofUrenPerDagRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblVerlofUrenPerDag As tblVerlofUrenPerDagDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblVerlofUrenPerDag = CType(Me.Table,tblVerlofUrenPerDagDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag01GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag01GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag01GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag01GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag02GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag02GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag02GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag02GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag03GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag03GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag03GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag03GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag04GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag04GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag04GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag04GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag05GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag05GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag05GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag05GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag06GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag06GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag06GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag06GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag07GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag07GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag07GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag07GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag08GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag08GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag08GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag08GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag09GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag09GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag09GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag09GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag10GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag10GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag10GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag10GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag11GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag11GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag11GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag11GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag12GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag12GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag12GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag12GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag13GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag13GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag13GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag13GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag14GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag14GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag14GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag14GJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag15GJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag15GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag15GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag15GJNColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
