Option Strict Off
Option Explicit On

Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDagRegistratiesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDagRegistratiesRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblDagRegistratiesRowDeleting As tblDagRegistratiesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblDagRegistratiesRowDeleted As tblDagRegistratiesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblDagRegistratiesRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesRowDeleted(Me, New tblDagRegistratiesRowChangeEvent(CType(e.Row,tblDagRegistratiesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblDagRegistratiesRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesRowDeleting(Me, New tblDagRegistratiesRowChangeEvent(CType(e.Row,tblDagRegistratiesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblDagRegistratiesRow(ByVal row As tblDagRegistratiesRow)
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
            attribute2.FixedValue = "tblDagRegistratiesDataTable"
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
    Partial Public Class tblUrenOverzichtRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblUrenOverzicht As tblUrenOverzichtDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblUrenOverzicht = CType(Me.Table,tblUrenOverzichtDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Jaar() As Integer
            Get
                Return CType(Me(Me.tabletblUrenOverzicht.JaarColumn),Integer)
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.JaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TM() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.TMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TM' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.TMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Van() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.VanColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Van' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.VanColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WeekSort() As Short
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.WeekSortColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WeekSort' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.WeekSortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Week() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.WeekColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Week' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.WeekColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeblokkeerdJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.GeblokkeerdJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeblokkeerdJN' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.GeblokkeerdJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZoekCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.ZoekCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZoekCode' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.ZoekCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KlantNr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.KlantNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KlantNr' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.KlantNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsNaam() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.BedrijfsNaamColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsNaam' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.BedrijfsNaamColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NaamPersoneel() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.NaamPersoneelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NaamPersoneel' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.NaamPersoneelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PersoneelsID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.PersoneelsIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoneelsID' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.PersoneelsIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Declarant() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.DeclarantColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Declarant' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.DeclarantColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.WerkCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Werkcode' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.WerkCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Categorie() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.CategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Categorie' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.CategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Omschrijving() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.OmschrijvingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Omschrijving' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.OmschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContractUren() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.ContractUrenColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractUren' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.ContractUrenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraOmschrijving() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.ExtraOmschrijvingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraOmschrijving' in table 'tblUrenOverzicht' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.ExtraOmschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkUrenTotaal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.WerkUrenTotaalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkUrenTotaal' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.WerkUrenTotaalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Direct() As SByte
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.DirectColumn),SByte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direct' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.DirectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenDirect() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.UrenDirectColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenDirect' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.UrenDirectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenIndirect() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.UrenIndirectColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenIndirect' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.UrenIndirectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Tariefcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.TariefcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tariefcode' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.TariefcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Tarief() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.TariefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tarief' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.TariefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Bedrag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.BedragColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bedrag' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.BedragColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Verslagjaar() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.VerslagjaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Verslagjaar' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.VerslagjaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorlAfgeboekt() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.VoorlAfgeboektColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorlAfgeboekt' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.VoorlAfgeboektColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DefAfgeboekt() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.DefAfgeboektColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DefAfgeboekt' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.DefAfgeboektColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InWachtrij() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.InWachtrijColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InWachtrij' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.InWachtrijColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InConcept() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.InConceptColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InConcept' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.InConceptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TeFactureren() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenOverzicht.TeFacturerenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TeFactureren' in table 'tblUrenOverzicht' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenOverzicht.TeFacturerenColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
