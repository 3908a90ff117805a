Option Strict Off
Option Explicit On

Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOnderhandenWerkDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOnderhandenWerkRow)
        
        Private columnKlantenGroep As Global.System.Data.DataColumn
        
        Private columnZoekCode As Global.System.Data.DataColumn
        
        Private columnKlantNr As Global.System.Data.DataColumn
        
        Private columnBedrijfsNaam As Global.System.Data.DataColumn
        
        Private columnWerkcodeCategorie As Global.System.Data.DataColumn
        
        Private columnWerkcode As Global.System.Data.DataColumn
        
        Private columnJaar As Global.System.Data.DataColumn
        
        Private columnWeekSort As Global.System.Data.DataColumn
        
        Private columnWeek As Global.System.Data.DataColumn
        
        Private columnUrenTeFactureren As Global.System.Data.DataColumn
        
        Private columnUrenInWachtrij As Global.System.Data.DataColumn
        
        Private columnUrenVoorlAfgeboekt As Global.System.Data.DataColumn
        
        Private columnUrenInConcept As Global.System.Data.DataColumn
        
        Private columnUrenDefAfgeboekt As Global.System.Data.DataColumn
        
        Private columnUrenGefactureerd As Global.System.Data.DataColumn
        
        Private columnUrenGeenStatus As Global.System.Data.DataColumn
        
        Private columnBedragTeFactureren As Global.System.Data.DataColumn
        
        Private columnBedragInWachtrij As Global.System.Data.DataColumn
        
        Private columnBedragVoorlAfgeboekt As Global.System.Data.DataColumn
        
        Private columnBedragInConcept As Global.System.Data.DataColumn
        
        Private columnBedragDefAfgeboekt As Global.System.Data.DataColumn
        
        Private columnBedragGefactureerd As Global.System.Data.DataColumn
        
        Private columnBedragGeenStatus As Global.System.Data.DataColumn
        
        Private columnKms As Global.System.Data.DataColumn
        
        Private columnVerschotten As Global.System.Data.DataColumn
        
        Private columnStatus As Global.System.Data.DataColumn
        
        Private columnVerslagjaar As Global.System.Data.DataColumn
        
        Private columnDeclarant As Global.System.Data.DataColumn
        
        Private columnMedewerker As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblOnderhandenWerkRowChanging As tblOnderhandenWerkRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblOnderhandenWerkRowChanged As tblOnderhandenWerkRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblOnderhandenWerkRowDeleting As tblOnderhandenWerkRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblOnderhandenWerkRowDeleted As tblOnderhandenWerkRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddtblOnderhandenWerkRow(ByVal row As tblOnderhandenWerkRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddtblOnderhandenWerkRow(ByVal KlantenGroep As String, ByVal ZoekCode As String, ByVal KlantNr As String, ByVal BedrijfsNaam As String, ByVal WerkcodeCategorie As String, ByVal Werkcode As String, ByVal Jaar As Integer, ByVal WeekSort As Integer, ByVal Week As String, ByVal UrenTeFactureren As Decimal, ByVal UrenInWachtrij As Decimal, ByVal UrenVoorlAfgeboekt As Decimal, ByVal UrenInConcept As Decimal, ByVal UrenDefAfgeboekt As Decimal, ByVal UrenGefactureerd As Decimal, ByVal UrenGeenStatus As Decimal, ByVal BedragTeFactureren As Decimal, ByVal BedragInWachtrij As Decimal, ByVal BedragVoorlAfgeboekt As Decimal, ByVal BedragInConcept As Decimal, ByVal BedragDefAfgeboekt As Decimal, ByVal BedragGefactureerd As Decimal, ByVal BedragGeenStatus As Decimal, ByVal Kms As Decimal, ByVal Verschotten As Decimal, ByVal Status As String, ByVal Verslagjaar As String, ByVal Declarant As String, ByVal Medewerker As String) As tblOnderhandenWerkRow
            Dim rowtblOnderhandenWerkRow As tblOnderhandenWerkRow = CType(Me.NewRow,tblOnderhandenWerkRow)
            Dim columnValuesArray() As Object = New Object() {KlantenGroep, ZoekCode, KlantNr, BedrijfsNaam, WerkcodeCategorie, Werkcode, Jaar, WeekSort, Week, UrenTeFactureren, UrenInWachtrij, UrenVoorlAfgeboekt, UrenInConcept, UrenDefAfgeboekt, UrenGefactureerd, UrenGeenStatus, BedragTeFactureren, BedragInWachtrij, BedragVoorlAfgeboekt, BedragInConcept, BedragDefAfgeboekt, BedragGefactureerd, BedragGeenStatus, Kms, Verschotten, Status, Verslagjaar, Declarant, Medewerker}
            rowtblOnderhandenWerkRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOnderhandenWerkRow)
            Return rowtblOnderhandenWerkRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOnderhandenWerkDataTable = CType(MyBase.Clone,tblOnderhandenWerkDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOnderhandenWerkDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnKlantenGroep = MyBase.Columns("KlantenGroep")
            Me.columnZoekCode = MyBase.Columns("ZoekCode")
            Me.columnKlantNr = MyBase.Columns("KlantNr")
            Me.columnBedrijfsNaam = MyBase.Columns("BedrijfsNaam")
            Me.columnWerkcodeCategorie = MyBase.Columns("WerkcodeCategorie")
            Me.columnWerkcode = MyBase.Columns("Werkcode")
            Me.columnJaar = MyBase.Columns("Jaar")
            Me.columnWeekSort = MyBase.Columns("WeekSort")
            Me.columnWeek = MyBase.Columns("Week")
            Me.columnUrenTeFactureren = MyBase.Columns("UrenTeFactureren")
            Me.columnUrenInWachtrij = MyBase.Columns("UrenInWachtrij")
            Me.columnUrenVoorlAfgeboekt = MyBase.Columns("UrenVoorlAfgeboekt")
            Me.columnUrenInConcept = MyBase.Columns("UrenInConcept")
            Me.columnUrenDefAfgeboekt = MyBase.Columns("UrenDefAfgeboekt")
            Me.columnUrenGefactureerd = MyBase.Columns("UrenGefactureerd")
            Me.columnUrenGeenStatus = MyBase.Columns("UrenGeenStatus")
            Me.columnBedragTeFactureren = MyBase.Columns("BedragTeFactureren")
            Me.columnBedragInWachtrij = MyBase.Columns("BedragInWachtrij")
            Me.columnBedragVoorlAfgeboekt = MyBase.Columns("BedragVoorlAfgeboekt")
            Me.columnBedragInConcept = MyBase.Columns("BedragInConcept")
            Me.columnBedragDefAfgeboekt = MyBase.Columns("BedragDefAfgeboekt")
            Me.columnBedragGefactureerd = MyBase.Columns("BedragGefactureerd")
            Me.columnBedragGeenStatus = MyBase.Columns("BedragGeenStatus")
            Me.columnKms = MyBase.Columns("Kms")
            Me.columnVerschotten = MyBase.Columns("Verschotten")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnVerslagjaar = MyBase.Columns("Verslagjaar")
            Me.columnDeclarant = MyBase.Columns("Declarant")
            Me.columnMedewerker = MyBase.Columns("Medewerker")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnKlantenGroep = New Global.System.Data.DataColumn("KlantenGroep", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKlantenGroep)
            Me.columnZoekCode = New Global.System.Data.DataColumn("ZoekCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZoekCode)
            Me.columnKlantNr = New Global.System.Data.DataColumn("KlantNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKlantNr)
            Me.columnBedrijfsNaam = New Global.System.Data.DataColumn("BedrijfsNaam", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedrijfsNaam)
            Me.columnWerkcodeCategorie = New Global.System.Data.DataColumn("WerkcodeCategorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkcodeCategorie)
            Me.columnWerkcode = New Global.System.Data.DataColumn("Werkcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkcode)
            Me.columnJaar = New Global.System.Data.DataColumn("Jaar", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJaar)
            Me.columnWeekSort = New Global.System.Data.DataColumn("WeekSort", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeekSort)
            Me.columnWeek = New Global.System.Data.DataColumn("Week", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeek)
            Me.columnUrenTeFactureren = New Global.System.Data.DataColumn("UrenTeFactureren", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenTeFactureren)
            Me.columnUrenInWachtrij = New Global.System.Data.DataColumn("UrenInWachtrij", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenInWachtrij)
            Me.columnUrenVoorlAfgeboekt = New Global.System.Data.DataColumn("UrenVoorlAfgeboekt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenVoorlAfgeboekt)
            Me.columnUrenInConcept = New Global.System.Data.DataColumn("UrenInConcept", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenInConcept)
            Me.columnUrenDefAfgeboekt = New Global.System.Data.DataColumn("UrenDefAfgeboekt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenDefAfgeboekt)
            Me.columnUrenGefactureerd = New Global.System.Data.DataColumn("UrenGefactureerd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenGefactureerd)
            Me.columnUrenGeenStatus = New Global.System.Data.DataColumn("UrenGeenStatus", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenGeenStatus)
            Me.columnBedragTeFactureren = New Global.System.Data.DataColumn("BedragTeFactureren", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragTeFactureren)
            Me.columnBedragInWachtrij = New Global.System.Data.DataColumn("BedragInWachtrij", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragInWachtrij)
            Me.columnBedragVoorlAfgeboekt = New Global.System.Data.DataColumn("BedragVoorlAfgeboekt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragVoorlAfgeboekt)
            Me.columnBedragInConcept = New Global.System.Data.DataColumn("BedragInConcept", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragInConcept)
            Me.columnBedragDefAfgeboekt = New Global.System.Data.DataColumn("BedragDefAfgeboekt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragDefAfgeboekt)
            Me.columnBedragGefactureerd = New Global.System.Data.DataColumn("BedragGefactureerd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragGefactureerd)
            Me.columnBedragGeenStatus = New Global.System.Data.DataColumn("BedragGeenStatus", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragGeenStatus)
            Me.columnKms = New Global.System.Data.DataColumn("Kms", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKms)
            Me.columnVerschotten = New Global.System.Data.DataColumn("Verschotten", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerschotten)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnVerslagjaar = New Global.System.Data.DataColumn("Verslagjaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerslagjaar)
            Me.columnDeclarant = New Global.System.Data.DataColumn("Declarant", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeclarant)
            Me.columnMedewerker = New Global.System.Data.DataColumn("Medewerker", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMedewerker)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblOnderhandenWerkRow() As tblOnderhandenWerkRow
            Return CType(Me.NewRow,tblOnderhandenWerkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOnderhandenWerkRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOnderhandenWerkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblOnderhandenWerkRowChangedEvent) Is Nothing) Then
                RaiseEvent tblOnderhandenWerkRowChanged(Me, New tblOnderhandenWerkRowChangeEvent(CType(e.Row,tblOnderhandenWerkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblOnderhandenWerkRowChangingEvent) Is Nothing) Then
                RaiseEvent tblOnderhandenWerkRowChanging(Me, New tblOnderhandenWerkRowChangeEvent(CType(e.Row,tblOnderhandenWerkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblOnderhandenWerkRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblOnderhandenWerkRowDeleted(Me, New tblOnderhandenWerkRowChangeEvent(CType(e.Row,tblOnderhandenWerkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblOnderhandenWerkRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblOnderhandenWerkRowDeleting(Me, New tblOnderhandenWerkRowChangeEvent(CType(e.Row,tblOnderhandenWerkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblOnderhandenWerkRow(ByVal row As tblOnderhandenWerkRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsUren = New dsUren()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2AsXmlSchemaAny As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2AsXmlSchemaAny.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2AsXmlSchemaAny.MinOccurs = New Decimal(1)
            any2AsXmlSchemaAny.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2AsXmlSchemaAny)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblOnderhandenWerkDataTable"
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
    Partial Public Class tblUrenPerDagVerticaalDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblUrenPerDagVerticaalRow)
        
        Private columnJaar As Global.System.Data.DataColumn
        
        Private columnWeek As Global.System.Data.DataColumn
        
        Private columnWeekSort As Global.System.Data.DataColumn
        
        Private columnZoekCode As Global.System.Data.DataColumn
        
        Private columnKlantNr As Global.System.Data.DataColumn
        
        Private columnBedrijfsNaam As Global.System.Data.DataColumn
        
        Private columnPersoneelsID As Global.System.Data.DataColumn
        
        Private columnNaamPersoneel As Global.System.Data.DataColumn
        
        Private columnWerkcode As Global.System.Data.DataColumn
        
        Private columnOmschrijving As Global.System.Data.DataColumn
        
        Private columnExtraOmschrijving As Global.System.Data.DataColumn
        
        Private columnVerslagjaar As Global.System.Data.DataColumn
        
        Private columnTariefcode As Global.System.Data.DataColumn
        
        Private columnUren As Global.System.Data.DataColumn
        
        Private columnDatum As Global.System.Data.DataColumn
        
        Private columnDag As Global.System.Data.DataColumn
        
        Private columnBedrag As Global.System.Data.DataColumn
        
        Private columnVerschotten As Global.System.Data.DataColumn
        
        Private columnFactuurBedrag As Global.System.Data.DataColumn
        
        Private columnSoort As Global.System.Data.DataColumn
        
        Private columnUurTarief As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblUrenPerDagVerticaal"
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
        Public ReadOnly Property JaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJaar
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeek
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WeekSortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeekSort
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ZoekCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZoekCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KlantNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKlantNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BedrijfsNaamColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBedrijfsNaam
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
