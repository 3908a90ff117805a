Partial Public Class dsWagenParkbeheer
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblWagenParkDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblWagenParkRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnFoto = New Global.System.Data.DataColumn("Foto", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFoto)
            Me.columnVoertuigID = New Global.System.Data.DataColumn("VoertuigID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoertuigID)
            Me.columnVoertuigType = New Global.System.Data.DataColumn("VoertuigType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoertuigType)
            Me.columnKenteken = New Global.System.Data.DataColumn("Kenteken", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKenteken)
            Me.columnMerk = New Global.System.Data.DataColumn("Merk", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMerk)
            Me.columnModel = New Global.System.Data.DataColumn("Model", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModel)
            Me.columnKleur = New Global.System.Data.DataColumn("Kleur", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKleur)
            Me.columnUitvoering = New Global.System.Data.DataColumn("Uitvoering", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUitvoering)
            Me.columnBouwjaar = New Global.System.Data.DataColumn("Bouwjaar", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBouwjaar)
            Me.columnBrandstof = New Global.System.Data.DataColumn("Brandstof", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBrandstof)
            Me.columnLeverdatum = New Global.System.Data.DataColumn("Leverdatum", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverdatum)
            Me.columnGeraamdeLooptijd = New Global.System.Data.DataColumn("GeraamdeLooptijd", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeraamdeLooptijd)
            Me.columnWerkelijkeEinddatum = New Global.System.Data.DataColumn("WerkelijkeEinddatum", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkelijkeEinddatum)
            Me.columnMaandenInGebruik = New Global.System.Data.DataColumn("MaandenInGebruik", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaandenInGebruik)
            Me.columnNettoCatalogusprijs = New Global.System.Data.DataColumn("NettoCatalogusprijs", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNettoCatalogusprijs)
            Me.columnBPM = New Global.System.Data.DataColumn("BPM", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBPM)
            Me.columnBrutoCatalogusprijs = New Global.System.Data.DataColumn("BrutoCatalogusprijs", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBrutoCatalogusprijs)
            Me.columnBPMMnd = New Global.System.Data.DataColumn("BPMMnd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBPMMnd)
            Me.columnKilometersPerJaar = New Global.System.Data.DataColumn("KilometersPerJaar", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKilometersPerJaar)
            Me.columnTankpasJN = New Global.System.Data.DataColumn("TankpasJN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTankpasJN)
            Me.columnLeaseJN = New Global.System.Data.DataColumn("LeaseJN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeaseJN)
            Me.columnEigendomNaLeaseJN = New Global.System.Data.DataColumn("EigendomNaLeaseJN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEigendomNaLeaseJN)
            Me.columnIngangsdatumLease = New Global.System.Data.DataColumn("IngangsdatumLease", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIngangsdatumLease)
            Me.columnEinddatumLease = New Global.System.Data.DataColumn("EinddatumLease", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEinddatumLease)
            Me.columnContractnummerLease = New Global.System.Data.DataColumn("ContractnummerLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractnummerLease)
            Me.columnBijtellingspercentage = New Global.System.Data.DataColumn("Bijtellingspercentage", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBijtellingspercentage)
            Me.columnBijtellingPerJaar = New Global.System.Data.DataColumn("BijtellingPerJaar", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBijtellingPerJaar)
            Me.columnMaandbedragLease = New Global.System.Data.DataColumn("MaandbedragLease", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaandbedragLease)
            Me.columnMaxKilometersLease = New Global.System.Data.DataColumn("MaxKilometersLease", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxKilometersLease)
            Me.columnMeerprijsKilometersLease = New Global.System.Data.DataColumn("MeerprijsKilometersLease", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeerprijsKilometersLease)
            Me.columnVoorschotBrandstofLease = New Global.System.Data.DataColumn("VoorschotBrandstofLease", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoorschotBrandstofLease)
            Me.columnBegindatumEigendom = New Global.System.Data.DataColumn("BegindatumEigendom", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBegindatumEigendom)
            Me.columnEinddatumEigendom = New Global.System.Data.DataColumn("EinddatumEigendom", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEinddatumEigendom)
            Me.columnBeginwaardeEigendom = New Global.System.Data.DataColumn("BeginwaardeEigendom", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBeginwaardeEigendom)
            Me.columnRestwaardeEigendom = New Global.System.Data.DataColumn("RestwaardeEigendom", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRestwaardeEigendom)
            Me.columnAfschrijvingPerMaand = New Global.System.Data.DataColumn("AfschrijvingPerMaand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAfschrijvingPerMaand)
            Me.columnGeraamdeOnderhoudskostenMnd = New Global.System.Data.DataColumn("GeraamdeOnderhoudskostenMnd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeraamdeOnderhoudskostenMnd)
            Me.columnGeraamdeBrandstofkostenMnd = New Global.System.Data.DataColumn("GeraamdeBrandstofkostenMnd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeraamdeBrandstofkostenMnd)
            Me.columnOpmerkingen = New Global.System.Data.DataColumn("Opmerkingen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpmerkingen)
            Me.columnLeverancier = New Global.System.Data.DataColumn("Leverancier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancier)
            Me.columnLeverancierAdres = New Global.System.Data.DataColumn("LeverancierAdres", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancierAdres)
            Me.columnLeverancierPostcode = New Global.System.Data.DataColumn("LeverancierPostcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancierPostcode)
            Me.columnLeverancierPlaats = New Global.System.Data.DataColumn("LeverancierPlaats", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancierPlaats)
            Me.columnLeverancierLand = New Global.System.Data.DataColumn("LeverancierLand", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancierLand)
            Me.columnLeverancierTelNr = New Global.System.Data.DataColumn("LeverancierTelNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeverancierTelNr)
            Me.columnLeningnummer = New Global.System.Data.DataColumn("Leningnummer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeningnummer)
            Me.columnKredietverstrekker = New Global.System.Data.DataColumn("Kredietverstrekker", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKredietverstrekker)
            Me.columnHoofdsom = New Global.System.Data.DataColumn("Hoofdsom", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHoofdsom)
            Me.columnAflossingMnd = New Global.System.Data.DataColumn("AflossingMnd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAflossingMnd)
            Me.columnRentevergoedingMnd = New Global.System.Data.DataColumn("RentevergoedingMnd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentevergoedingMnd)
            Me.columnPolisnummer = New Global.System.Data.DataColumn("Polisnummer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPolisnummer)
            Me.columnVerzekeraar = New Global.System.Data.DataColumn("Verzekeraar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerzekeraar)
            Me.columnVerzekerdBedrag = New Global.System.Data.DataColumn("VerzekerdBedrag", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerzekerdBedrag)
            Me.columnJaarpremie = New Global.System.Data.DataColumn("Jaarpremie", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJaarpremie)
            Me.columnPeriode = New Global.System.Data.DataColumn("Periode", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriode)
            Me.columnBegindatumPeriode = New Global.System.Data.DataColumn("BegindatumPeriode", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBegindatumPeriode)
            Me.columnEinddatumPeriode = New Global.System.Data.DataColumn("EinddatumPeriode", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEinddatumPeriode)
            Me.columnAantalMaandenPeriode = New Global.System.Data.DataColumn("AantalMaandenPeriode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantalMaandenPeriode)
            Me.columnAantalDagenPeriode = New Global.System.Data.DataColumn("AantalDagenPeriode", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAantalDagenPeriode)
            Me.columnLeasePeriodeJN = New Global.System.Data.DataColumn("LeasePeriodeJN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeasePeriodeJN)
            Me.columnKilometerregistratieJN = New Global.System.Data.DataColumn("KilometerregistratieJN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKilometerregistratieJN)
            Me.columnBijtellingJN = New Global.System.Data.DataColumn("BijtellingJN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBijtellingJN)
            Me.columnBijtellingsBedragBerijder = New Global.System.Data.DataColumn("BijtellingsBedragBerijder", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBijtellingsBedragBerijder)
            Me.columnEigenBijdrageBerijder = New Global.System.Data.DataColumn("EigenBijdrageBerijder", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEigenBijdrageBerijder)
            Me.columnBijtellingsBedragBerijderEffectief = New Global.System.Data.DataColumn("BijtellingsBedragBerijderEffectief", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBijtellingsBedragBerijderEffectief)
            Me.columnBTWPercentageOverPrivegebruik = New Global.System.Data.DataColumn("BTWPercentageOverPrivegebruik", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBTWPercentageOverPrivegebruik)
            Me.columnBTWBijtellingsBedragOverPrivegebruik = New Global.System.Data.DataColumn("BTWBijtellingsBedragOverPrivegebruik", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBTWBijtellingsBedragOverPrivegebruik)
            Me.columnBedragHouderschapsbelasting = New Global.System.Data.DataColumn("BedragHouderschapsbelasting", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedragHouderschapsbelasting)
            Me.columnGeredenKilometers = New Global.System.Data.DataColumn("GeredenKilometers", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeredenKilometers)
            Me.columnBrandstofkosten = New Global.System.Data.DataColumn("Brandstofkosten", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBrandstofkosten)
            Me.columnBerijderNaam = New Global.System.Data.DataColumn("BerijderNaam", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBerijderNaam)
            Me.columnBerijderPersoneelsId = New Global.System.Data.DataColumn("BerijderPersoneelsId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBerijderPersoneelsId)
            Me.columnOnderhoudskosten = New Global.System.Data.DataColumn("Onderhoudskosten", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOnderhoudskosten)
            Me.columnOpmerkingenPeriode = New Global.System.Data.DataColumn("OpmerkingenPeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpmerkingenPeriode)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblWagenParkRow() As tblWagenParkRow
            Return CType(Me.NewRow,tblWagenParkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblWagenParkRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblWagenParkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblWagenParkRowChangedEvent) Is Nothing) Then
                RaiseEvent tblWagenParkRowChanged(Me, New tblWagenParkRowChangeEvent(CType(e.Row,tblWagenParkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblWagenParkRowChangingEvent) Is Nothing) Then
                RaiseEvent tblWagenParkRowChanging(Me, New tblWagenParkRowChangeEvent(CType(e.Row,tblWagenParkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblWagenParkRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblWagenParkRowDeleted(Me, New tblWagenParkRowChangeEvent(CType(e.Row,tblWagenParkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblWagenParkRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblWagenParkRowDeleting(Me, New tblWagenParkRowChangeEvent(CType(e.Row,tblWagenParkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblWagenParkRow(ByVal row As tblWagenParkRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsWagenParkbeheer = New dsWagenParkbeheer()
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
            attribute2.FixedValue = "tblWagenParkDataTable"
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
    Partial Public Class tblWagenParkRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblWagenPark As tblWagenParkDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblWagenPark = CType(Me.Table,tblWagenParkDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Foto() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.FotoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Foto' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.FotoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoertuigID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.VoertuigIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoertuigID' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.VoertuigIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoertuigType() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.VoertuigTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoertuigType' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.VoertuigTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Kenteken() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.KentekenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kenteken' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.KentekenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Merk() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.MerkColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Merk' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.MerkColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Model() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.ModelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Model' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.ModelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Kleur() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.KleurColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kleur' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.KleurColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Uitvoering() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.UitvoeringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Uitvoering' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.UitvoeringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Bouwjaar() As Short
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BouwjaarColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bouwjaar' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BouwjaarColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
