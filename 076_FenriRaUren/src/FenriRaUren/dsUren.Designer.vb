Option Strict Off
Option Explicit On

Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblUrenOverzichtDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblUrenOverzichtRow)
        
        Private columnJaar As Global.System.Data.DataColumn
        
        Private columnTM As Global.System.Data.DataColumn
        
        Private columnVan As Global.System.Data.DataColumn
        
        Private columnWeekSort As Global.System.Data.DataColumn
        
        Private columnWeek As Global.System.Data.DataColumn
        
        Private columnGeblokkeerdJN As Global.System.Data.DataColumn
        
        Private columnZoekCode As Global.System.Data.DataColumn
        
        Private columnKlantNr As Global.System.Data.DataColumn
        
        Private columnBedrijfsNaam As Global.System.Data.DataColumn
        
        Private columnNaamPersoneel As Global.System.Data.DataColumn
        
        Private columnPersoneelsID As Global.System.Data.DataColumn
        
        Private columnDeclarant As Global.System.Data.DataColumn
        
        Private columnWerkCode As Global.System.Data.DataColumn
        
        Private columnCategorie As Global.System.Data.DataColumn
        
        Private columnOmschrijving As Global.System.Data.DataColumn
        
        Private columnContractUren As Global.System.Data.DataColumn
        
        Private columnExtraOmschrijving As Global.System.Data.DataColumn
        
        Private columnWerkUrenTotaal As Global.System.Data.DataColumn
        
        Private columnDirect As Global.System.Data.DataColumn
        
        Private columnUrenDirect As Global.System.Data.DataColumn
        
        Private columnUrenIndirect As Global.System.Data.DataColumn
        
        Private columnTariefcode As Global.System.Data.DataColumn
        
        Private columnTarief As Global.System.Data.DataColumn
        
        Private columnBedrag As Global.System.Data.DataColumn
        
        Private columnVerslagjaar As Global.System.Data.DataColumn
        
        Private columnVoorlAfgeboekt As Global.System.Data.DataColumn
        
        Private columnDefAfgeboekt As Global.System.Data.DataColumn
        
        Private columnInWachtrij As Global.System.Data.DataColumn
        
        Private columnInConcept As Global.System.Data.DataColumn
        
        Private columnTeFactureren As Global.System.Data.DataColumn
        
        Private columnGefactureerd As Global.System.Data.DataColumn
        
        Private columnKilometers As Global.System.Data.DataColumn
        
        Private columnVerschotten As Global.System.Data.DataColumn
        
        Private columnEntiteit As Global.System.Data.DataColumn
        
        Private columnAfspraakNr As Global.System.Data.DataColumn
        
        Private columnFactuurNummer As Global.System.Data.DataColumn
        
        Private columnIDUrenPerDag As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DeclarantColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeclarant
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WerkCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWerkCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OmschrijvingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOmschrijving
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ContractUrenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractUren
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ExtraOmschrijvingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraOmschrijving
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WerkUrenTotaalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWerkUrenTotaal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DirectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirect
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property UrenDirectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenDirect
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property UrenIndirectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenIndirect
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TariefcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTariefcode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TariefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTarief
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BedragColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBedrag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VerslagjaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerslagjaar
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VoorlAfgeboektColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoorlAfgeboekt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DefAfgeboektColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefAfgeboekt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InWachtrijColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInWachtrij
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InConceptColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInConcept
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TeFacturerenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeFactureren
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GefactureerdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGefactureerd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KilometersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKilometers
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VerschottenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerschotten
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EntiteitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntiteit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AfspraakNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAfspraakNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FactuurNummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFactuurNummer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDUrenPerDagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDUrenPerDag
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblUrenOverzichtRow
            Get
                Return CType(Me.Rows(index),tblUrenOverzichtRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblUrenOverzichtRowChanging As tblUrenOverzichtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblUrenOverzichtRowChanged As tblUrenOverzichtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblUrenOverzichtRowDeleting As tblUrenOverzichtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblUrenOverzichtRowDeleted As tblUrenOverzichtRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddtblUrenOverzichtRow(ByVal row As tblUrenOverzichtRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddtblUrenOverzichtRow( _
                    ByVal TM As String,  _
                    ByVal Van As String,  _
                    ByVal WeekSort As Short,  _
                    ByVal Week As String,  _
                    ByVal GeblokkeerdJN As String,  _
                    ByVal ZoekCode As String,  _
                    ByVal KlantNr As String,  _
                    ByVal BedrijfsNaam As String,  _
                    ByVal NaamPersoneel As String,  _
                    ByVal PersoneelsID As String,  _
                    ByVal Declarant As String,  _
                    ByVal WerkCode As String,  _
                    ByVal Categorie As String,  _
                    ByVal Omschrijving As String,  _
                    ByVal ContractUren As Decimal,  _
                    ByVal ExtraOmschrijving As String,  _
                    ByVal WerkUrenTotaal As Decimal,  _
                    ByVal Direct As SByte,  _
                    ByVal UrenDirect As Decimal,  _
                    ByVal UrenIndirect As Decimal,  _
                    ByVal Tariefcode As String,  _
                    ByVal Tarief As String,  _
                    ByVal Bedrag As String,  _
                    ByVal Verslagjaar As String,  _
                    ByVal VoorlAfgeboekt As String,  _
                    ByVal DefAfgeboekt As String,  _
                    ByVal InWachtrij As String,  _
                    ByVal InConcept As String,  _
                    ByVal TeFactureren As String,  _
                    ByVal Gefactureerd As String,  _
                    ByVal Kilometers As String,  _
                    ByVal Verschotten As String,  _
                    ByVal Entiteit As String,  _
                    ByVal AfspraakNr As String,  _
                    ByVal FactuurNummer As String,  _
                    ByVal IDUrenPerDag As String) As tblUrenOverzichtRow
            Dim rowtblUrenOverzichtRow As tblUrenOverzichtRow = CType(Me.NewRow,tblUrenOverzichtRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, TM, Van, WeekSort, Week, GeblokkeerdJN, ZoekCode, KlantNr, BedrijfsNaam, NaamPersoneel, PersoneelsID, Declarant, WerkCode, Categorie, Omschrijving, ContractUren, ExtraOmschrijving, WerkUrenTotaal, Direct, UrenDirect, UrenIndirect, Tariefcode, Tarief, Bedrag, Verslagjaar, VoorlAfgeboekt, DefAfgeboekt, InWachtrij, InConcept, TeFactureren, Gefactureerd, Kilometers, Verschotten, Entiteit, AfspraakNr, FactuurNummer, IDUrenPerDag}
            rowtblUrenOverzichtRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblUrenOverzichtRow)
            Return rowtblUrenOverzichtRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblUrenOverzichtDataTable = CType(MyBase.Clone,tblUrenOverzichtDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblUrenOverzichtDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnJaar = MyBase.Columns("Jaar")
            Me.columnTM = MyBase.Columns("TM")
            Me.columnVan = MyBase.Columns("Van")
            Me.columnWeekSort = MyBase.Columns("WeekSort")
            Me.columnWeek = MyBase.Columns("Week")
            Me.columnGeblokkeerdJN = MyBase.Columns("GeblokkeerdJN")
            Me.columnZoekCode = MyBase.Columns("ZoekCode")
            Me.columnKlantNr = MyBase.Columns("KlantNr")
            Me.columnBedrijfsNaam = MyBase.Columns("BedrijfsNaam")
            Me.columnNaamPersoneel = MyBase.Columns("NaamPersoneel")
            Me.columnPersoneelsID = MyBase.Columns("PersoneelsID")
            Me.columnDeclarant = MyBase.Columns("Declarant")
            Me.columnWerkCode = MyBase.Columns("Werkcode")
            Me.columnCategorie = MyBase.Columns("Categorie")
            Me.columnOmschrijving = MyBase.Columns("Omschrijving")
            Me.columnContractUren = MyBase.Columns("ContractUren")
            Me.columnExtraOmschrijving = MyBase.Columns("ExtraOmschrijving")
            Me.columnWerkUrenTotaal = MyBase.Columns("WerkUrenTotaal")
            Me.columnDirect = MyBase.Columns("Direct")
            Me.columnUrenDirect = MyBase.Columns("UrenDirect")
            Me.columnUrenIndirect = MyBase.Columns("UrenIndirect")
            Me.columnTariefcode = MyBase.Columns("Tariefcode")
            Me.columnTarief = MyBase.Columns("Tarief")
            Me.columnBedrag = MyBase.Columns("Bedrag")
            Me.columnVerslagjaar = MyBase.Columns("Verslagjaar")
            Me.columnVoorlAfgeboekt = MyBase.Columns("VoorlAfgeboekt")
            Me.columnDefAfgeboekt = MyBase.Columns("DefAfgeboekt")
            Me.columnInWachtrij = MyBase.Columns("InWachtrij")
            Me.columnInConcept = MyBase.Columns("InConcept")
            Me.columnTeFactureren = MyBase.Columns("TeFactureren")
            Me.columnGefactureerd = MyBase.Columns("Gefactureerd")
            Me.columnKilometers = MyBase.Columns("Kilometers")
            Me.columnVerschotten = MyBase.Columns("Verschotten")
            Me.columnEntiteit = MyBase.Columns("Entiteit")
            Me.columnAfspraakNr = MyBase.Columns("AfspraakNr")
            Me.columnFactuurNummer = MyBase.Columns("FactuurNummer")
            Me.columnIDUrenPerDag = MyBase.Columns("IDUrenPerDag")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnJaar = New Global.System.Data.DataColumn("Jaar", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJaar)
            Me.columnTM = New Global.System.Data.DataColumn("TM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTM)
            Me.columnVan = New Global.System.Data.DataColumn("Van", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVan)
            Me.columnWeekSort = New Global.System.Data.DataColumn("WeekSort", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeekSort)
            Me.columnWeek = New Global.System.Data.DataColumn("Week", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeek)
            Me.columnGeblokkeerdJN = New Global.System.Data.DataColumn("GeblokkeerdJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeblokkeerdJN)
            Me.columnZoekCode = New Global.System.Data.DataColumn("ZoekCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZoekCode)
            Me.columnKlantNr = New Global.System.Data.DataColumn("KlantNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKlantNr)
            Me.columnBedrijfsNaam = New Global.System.Data.DataColumn("BedrijfsNaam", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedrijfsNaam)
            Me.columnNaamPersoneel = New Global.System.Data.DataColumn("NaamPersoneel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNaamPersoneel)
            Me.columnPersoneelsID = New Global.System.Data.DataColumn("PersoneelsID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPersoneelsID)
            Me.columnDeclarant = New Global.System.Data.DataColumn("Declarant", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeclarant)
            Me.columnWerkCode = New Global.System.Data.DataColumn("Werkcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnWerkCode.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "WerkCode")
            Me.columnWerkCode.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "WerkCodeColumn")
            Me.columnWerkCode.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnWerkCode")
            Me.columnWerkCode.ExtendedProperties.Add("Generator_UserColumnName", "Werkcode")
            MyBase.Columns.Add(Me.columnWerkCode)
            Me.columnCategorie = New Global.System.Data.DataColumn("Categorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategorie)
            Me.columnOmschrijving = New Global.System.Data.DataColumn("Omschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOmschrijving)
            Me.columnContractUren = New Global.System.Data.DataColumn("ContractUren", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractUren)
            Me.columnExtraOmschrijving = New Global.System.Data.DataColumn("ExtraOmschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraOmschrijving)
            Me.columnWerkUrenTotaal = New Global.System.Data.DataColumn("WerkUrenTotaal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkUrenTotaal)
            Me.columnDirect = New Global.System.Data.DataColumn("Direct", GetType(SByte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirect)
            Me.columnUrenDirect = New Global.System.Data.DataColumn("UrenDirect", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenDirect)
            Me.columnUrenIndirect = New Global.System.Data.DataColumn("UrenIndirect", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUrenIndirect)
            Me.columnTariefcode = New Global.System.Data.DataColumn("Tariefcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTariefcode)
            Me.columnTarief = New Global.System.Data.DataColumn("Tarief", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTarief)
            Me.columnBedrag = New Global.System.Data.DataColumn("Bedrag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedrag)
            Me.columnVerslagjaar = New Global.System.Data.DataColumn("Verslagjaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerslagjaar)
            Me.columnVoorlAfgeboekt = New Global.System.Data.DataColumn("VoorlAfgeboekt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoorlAfgeboekt)
            Me.columnDefAfgeboekt = New Global.System.Data.DataColumn("DefAfgeboekt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefAfgeboekt)
            Me.columnInWachtrij = New Global.System.Data.DataColumn("InWachtrij", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInWachtrij)
            Me.columnInConcept = New Global.System.Data.DataColumn("InConcept", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInConcept)
            Me.columnTeFactureren = New Global.System.Data.DataColumn("TeFactureren", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeFactureren)
            Me.columnGefactureerd = New Global.System.Data.DataColumn("Gefactureerd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGefactureerd)
            Me.columnKilometers = New Global.System.Data.DataColumn("Kilometers", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKilometers)
            Me.columnVerschotten = New Global.System.Data.DataColumn("Verschotten", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerschotten)
            Me.columnEntiteit = New Global.System.Data.DataColumn("Entiteit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntiteit)
            Me.columnAfspraakNr = New Global.System.Data.DataColumn("AfspraakNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfspraakNr)
            Me.columnFactuurNummer = New Global.System.Data.DataColumn("FactuurNummer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFactuurNummer)
            Me.columnIDUrenPerDag = New Global.System.Data.DataColumn("IDUrenPerDag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIDUrenPerDag)
            Me.columnJaar.AutoIncrement = true
            Me.columnJaar.AutoIncrementSeed = -1
            Me.columnJaar.AutoIncrementStep = -1
            Me.columnJaar.AllowDBNull = false
            Me.columnJaar.ReadOnly = true
            Me.columnGeblokkeerdJN.MaxLength = 255
            Me.columnZoekCode.MaxLength = 50
            Me.columnKlantNr.MaxLength = 255
            Me.columnBedrijfsNaam.MaxLength = 255
            Me.columnPersoneelsID.MaxLength = 1073741823
            Me.columnDeclarant.MaxLength = 100
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblUrenOverzichtRow() As tblUrenOverzichtRow
            Return CType(Me.NewRow,tblUrenOverzichtRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblUrenOverzichtRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblUrenOverzichtRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblUrenOverzichtRowChangedEvent) Is Nothing) Then
                RaiseEvent tblUrenOverzichtRowChanged(Me, New tblUrenOverzichtRowChangeEvent(CType(e.Row,tblUrenOverzichtRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblUrenOverzichtRowChangingEvent) Is Nothing) Then
                RaiseEvent tblUrenOverzichtRowChanging(Me, New tblUrenOverzichtRowChangeEvent(CType(e.Row,tblUrenOverzichtRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
End Namespace
