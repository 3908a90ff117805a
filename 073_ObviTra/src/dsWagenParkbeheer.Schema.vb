''' <summary>
''' De delen van de getypeerde dataset dsWagenParkbeheer die de andere dsWagenParkbeheer-bestanden missen: het schema dient als gegevensbron van de rapporten.
''' </summary>
Partial Public Class dsWagenParkbeheer

    Private tabletblWagenPark As tblWagenParkDataTable

    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    Public ReadOnly Property tblWagenPark() As tblWagenParkDataTable
        Get
            Return Me.tabletblWagenPark
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "dsWagenParkbeheer"
        Me.tabletblWagenPark = New tblWagenParkDataTable()
        MyBase.Tables.Add(Me.tabletblWagenPark)
    End Sub

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsWagenParkbeheer = CType(MyBase.Clone, dsWagenParkbeheer)
        cln.tabletblWagenPark = CType(cln.Tables("tblWagenPark"), tblWagenParkDataTable)
        Return cln
    End Function

    Partial Public Class tblWagenParkDataTable

        Private columnFoto As Global.System.Data.DataColumn
        Private columnVoertuigID As Global.System.Data.DataColumn
        Private columnVoertuigType As Global.System.Data.DataColumn
        Private columnKenteken As Global.System.Data.DataColumn
        Private columnMerk As Global.System.Data.DataColumn
        Private columnModel As Global.System.Data.DataColumn
        Private columnKleur As Global.System.Data.DataColumn
        Private columnUitvoering As Global.System.Data.DataColumn
        Private columnBouwjaar As Global.System.Data.DataColumn
        Private columnBrandstof As Global.System.Data.DataColumn
        Private columnLeverdatum As Global.System.Data.DataColumn
        Private columnGeraamdeLooptijd As Global.System.Data.DataColumn
        Private columnWerkelijkeEinddatum As Global.System.Data.DataColumn
        Private columnMaandenInGebruik As Global.System.Data.DataColumn
        Private columnNettoCatalogusprijs As Global.System.Data.DataColumn
        Private columnBPM As Global.System.Data.DataColumn
        Private columnBrutoCatalogusprijs As Global.System.Data.DataColumn
        Private columnBPMMnd As Global.System.Data.DataColumn
        Private columnKilometersPerJaar As Global.System.Data.DataColumn
        Private columnTankpasJN As Global.System.Data.DataColumn
        Private columnLeaseJN As Global.System.Data.DataColumn
        Private columnEigendomNaLeaseJN As Global.System.Data.DataColumn
        Private columnIngangsdatumLease As Global.System.Data.DataColumn
        Private columnEinddatumLease As Global.System.Data.DataColumn
        Private columnContractnummerLease As Global.System.Data.DataColumn
        Private columnBijtellingspercentage As Global.System.Data.DataColumn
        Private columnBijtellingPerJaar As Global.System.Data.DataColumn
        Private columnMaandbedragLease As Global.System.Data.DataColumn
        Private columnMaxKilometersLease As Global.System.Data.DataColumn
        Private columnMeerprijsKilometersLease As Global.System.Data.DataColumn
        Private columnVoorschotBrandstofLease As Global.System.Data.DataColumn
        Private columnBegindatumEigendom As Global.System.Data.DataColumn
        Private columnEinddatumEigendom As Global.System.Data.DataColumn
        Private columnBeginwaardeEigendom As Global.System.Data.DataColumn
        Private columnRestwaardeEigendom As Global.System.Data.DataColumn
        Private columnAfschrijvingPerMaand As Global.System.Data.DataColumn
        Private columnGeraamdeOnderhoudskostenMnd As Global.System.Data.DataColumn
        Private columnGeraamdeBrandstofkostenMnd As Global.System.Data.DataColumn
        Private columnOpmerkingen As Global.System.Data.DataColumn
        Private columnLeverancier As Global.System.Data.DataColumn
        Private columnLeverancierAdres As Global.System.Data.DataColumn
        Private columnLeverancierPostcode As Global.System.Data.DataColumn
        Private columnLeverancierPlaats As Global.System.Data.DataColumn
        Private columnLeverancierLand As Global.System.Data.DataColumn
        Private columnLeverancierTelNr As Global.System.Data.DataColumn
        Private columnLeningnummer As Global.System.Data.DataColumn
        Private columnKredietverstrekker As Global.System.Data.DataColumn
        Private columnHoofdsom As Global.System.Data.DataColumn
        Private columnAflossingMnd As Global.System.Data.DataColumn
        Private columnRentevergoedingMnd As Global.System.Data.DataColumn
        Private columnPolisnummer As Global.System.Data.DataColumn
        Private columnVerzekeraar As Global.System.Data.DataColumn
        Private columnVerzekerdBedrag As Global.System.Data.DataColumn
        Private columnJaarpremie As Global.System.Data.DataColumn
        Private columnPeriode As Global.System.Data.DataColumn
        Private columnBegindatumPeriode As Global.System.Data.DataColumn
        Private columnEinddatumPeriode As Global.System.Data.DataColumn
        Private columnAantalMaandenPeriode As Global.System.Data.DataColumn
        Private columnAantalDagenPeriode As Global.System.Data.DataColumn
        Private columnLeasePeriodeJN As Global.System.Data.DataColumn
        Private columnKilometerregistratieJN As Global.System.Data.DataColumn
        Private columnBijtellingJN As Global.System.Data.DataColumn
        Private columnBijtellingsBedragBerijder As Global.System.Data.DataColumn
        Private columnEigenBijdrageBerijder As Global.System.Data.DataColumn
        Private columnBijtellingsBedragBerijderEffectief As Global.System.Data.DataColumn
        Private columnBTWPercentageOverPrivegebruik As Global.System.Data.DataColumn
        Private columnBTWBijtellingsBedragOverPrivegebruik As Global.System.Data.DataColumn
        Private columnBedragHouderschapsbelasting As Global.System.Data.DataColumn
        Private columnGeredenKilometers As Global.System.Data.DataColumn
        Private columnBrandstofkosten As Global.System.Data.DataColumn
        Private columnBerijderNaam As Global.System.Data.DataColumn
        Private columnBerijderPersoneelsId As Global.System.Data.DataColumn
        Private columnOnderhoudskosten As Global.System.Data.DataColumn
        Private columnOpmerkingenPeriode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "tblWagenPark"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property FotoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFoto
            End Get
        End Property

        Public ReadOnly Property VoertuigIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoertuigID
            End Get
        End Property

        Public ReadOnly Property VoertuigTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoertuigType
            End Get
        End Property

        Public ReadOnly Property KentekenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKenteken
            End Get
        End Property

        Public ReadOnly Property MerkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMerk
            End Get
        End Property

        Public ReadOnly Property ModelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModel
            End Get
        End Property

        Public ReadOnly Property KleurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKleur
            End Get
        End Property

        Public ReadOnly Property UitvoeringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUitvoering
            End Get
        End Property

        Public ReadOnly Property BouwjaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBouwjaar
            End Get
        End Property

        Public ReadOnly Property BrandstofColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBrandstof
            End Get
        End Property

        Public ReadOnly Property LeverdatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverdatum
            End Get
        End Property

        Public ReadOnly Property GeraamdeLooptijdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeraamdeLooptijd
            End Get
        End Property

        Public ReadOnly Property WerkelijkeEinddatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWerkelijkeEinddatum
            End Get
        End Property

        Public ReadOnly Property MaandenInGebruikColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaandenInGebruik
            End Get
        End Property

        Public ReadOnly Property NettoCatalogusprijsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNettoCatalogusprijs
            End Get
        End Property

        Public ReadOnly Property BPMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBPM
            End Get
        End Property

        Public ReadOnly Property BrutoCatalogusprijsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBrutoCatalogusprijs
            End Get
        End Property

        Public ReadOnly Property BPMMndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBPMMnd
            End Get
        End Property

        Public ReadOnly Property KilometersPerJaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKilometersPerJaar
            End Get
        End Property

        Public ReadOnly Property TankpasJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTankpasJN
            End Get
        End Property

        Public ReadOnly Property LeaseJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaseJN
            End Get
        End Property

        Public ReadOnly Property EigendomNaLeaseJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEigendomNaLeaseJN
            End Get
        End Property

        Public ReadOnly Property IngangsdatumLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIngangsdatumLease
            End Get
        End Property

        Public ReadOnly Property EinddatumLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEinddatumLease
            End Get
        End Property

        Public ReadOnly Property ContractnummerLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractnummerLease
            End Get
        End Property

        Public ReadOnly Property BijtellingspercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBijtellingspercentage
            End Get
        End Property

        Public ReadOnly Property BijtellingPerJaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBijtellingPerJaar
            End Get
        End Property

        Public ReadOnly Property MaandbedragLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaandbedragLease
            End Get
        End Property

        Public ReadOnly Property MaxKilometersLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaxKilometersLease
            End Get
        End Property

        Public ReadOnly Property MeerprijsKilometersLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeerprijsKilometersLease
            End Get
        End Property

        Public ReadOnly Property VoorschotBrandstofLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoorschotBrandstofLease
            End Get
        End Property

        Public ReadOnly Property BegindatumEigendomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBegindatumEigendom
            End Get
        End Property

        Public ReadOnly Property EinddatumEigendomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEinddatumEigendom
            End Get
        End Property

        Public ReadOnly Property BeginwaardeEigendomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBeginwaardeEigendom
            End Get
        End Property

        Public ReadOnly Property RestwaardeEigendomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRestwaardeEigendom
            End Get
        End Property

        Public ReadOnly Property AfschrijvingPerMaandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAfschrijvingPerMaand
            End Get
        End Property

        Public ReadOnly Property GeraamdeOnderhoudskostenMndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeraamdeOnderhoudskostenMnd
            End Get
        End Property

        Public ReadOnly Property GeraamdeBrandstofkostenMndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeraamdeBrandstofkostenMnd
            End Get
        End Property

        Public ReadOnly Property OpmerkingenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpmerkingen
            End Get
        End Property

        Public ReadOnly Property LeverancierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancier
            End Get
        End Property

        Public ReadOnly Property LeverancierAdresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancierAdres
            End Get
        End Property

        Public ReadOnly Property LeverancierPostcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancierPostcode
            End Get
        End Property

        Public ReadOnly Property LeverancierPlaatsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancierPlaats
            End Get
        End Property

        Public ReadOnly Property LeverancierLandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancierLand
            End Get
        End Property

        Public ReadOnly Property LeverancierTelNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeverancierTelNr
            End Get
        End Property

        Public ReadOnly Property LeningnummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeningnummer
            End Get
        End Property

        Public ReadOnly Property KredietverstrekkerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKredietverstrekker
            End Get
        End Property

        Public ReadOnly Property HoofdsomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHoofdsom
            End Get
        End Property

        Public ReadOnly Property AflossingMndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAflossingMnd
            End Get
        End Property

        Public ReadOnly Property RentevergoedingMndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentevergoedingMnd
            End Get
        End Property

        Public ReadOnly Property PolisnummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPolisnummer
            End Get
        End Property

        Public ReadOnly Property VerzekeraarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerzekeraar
            End Get
        End Property

        Public ReadOnly Property VerzekerdBedragColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerzekerdBedrag
            End Get
        End Property

        Public ReadOnly Property JaarpremieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJaarpremie
            End Get
        End Property

        Public ReadOnly Property PeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriode
            End Get
        End Property

        Public ReadOnly Property BegindatumPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBegindatumPeriode
            End Get
        End Property

        Public ReadOnly Property EinddatumPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEinddatumPeriode
            End Get
        End Property

        Public ReadOnly Property AantalMaandenPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAantalMaandenPeriode
            End Get
        End Property

        Public ReadOnly Property AantalDagenPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAantalDagenPeriode
            End Get
        End Property

        Public ReadOnly Property LeasePeriodeJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeasePeriodeJN
            End Get
        End Property

        Public ReadOnly Property KilometerregistratieJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKilometerregistratieJN
            End Get
        End Property

        Public ReadOnly Property BijtellingJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBijtellingJN
            End Get
        End Property

        Public ReadOnly Property BijtellingsBedragBerijderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBijtellingsBedragBerijder
            End Get
        End Property

        Public ReadOnly Property EigenBijdrageBerijderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEigenBijdrageBerijder
            End Get
        End Property

        Public ReadOnly Property BijtellingsBedragBerijderEffectiefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBijtellingsBedragBerijderEffectief
            End Get
        End Property

        Public ReadOnly Property BTWPercentageOverPrivegebruikColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBTWPercentageOverPrivegebruik
            End Get
        End Property

        Public ReadOnly Property BTWBijtellingsBedragOverPrivegebruikColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBTWBijtellingsBedragOverPrivegebruik
            End Get
        End Property

        Public ReadOnly Property BedragHouderschapsbelastingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBedragHouderschapsbelasting
            End Get
        End Property

        Public ReadOnly Property GeredenKilometersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeredenKilometers
            End Get
        End Property

        Public ReadOnly Property BrandstofkostenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBrandstofkosten
            End Get
        End Property

        Public ReadOnly Property BerijderNaamColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBerijderNaam
            End Get
        End Property

        Public ReadOnly Property BerijderPersoneelsIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBerijderPersoneelsId
            End Get
        End Property

        Public ReadOnly Property OnderhoudskostenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOnderhoudskosten
            End Get
        End Property

        Public ReadOnly Property OpmerkingenPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpmerkingenPeriode
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As tblWagenParkRow
            Get
                Return CType(Me.Rows(index), tblWagenParkRow)
            End Get
        End Property

        Public Event tblWagenParkRowChanging As tblWagenParkRowChangeEventHandler

        Public Event tblWagenParkRowChanged As tblWagenParkRowChangeEventHandler

        Public Event tblWagenParkRowDeleting As tblWagenParkRowChangeEventHandler

        Public Event tblWagenParkRowDeleted As tblWagenParkRowChangeEventHandler

        Public Overloads Sub AddtblWagenParkRow(ByVal row As tblWagenParkRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblWagenParkDataTable = CType(MyBase.Clone, tblWagenParkDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblWagenParkDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnFoto = MyBase.Columns("Foto")
            Me.columnVoertuigID = MyBase.Columns("VoertuigID")
            Me.columnVoertuigType = MyBase.Columns("VoertuigType")
            Me.columnKenteken = MyBase.Columns("Kenteken")
            Me.columnMerk = MyBase.Columns("Merk")
            Me.columnModel = MyBase.Columns("Model")
            Me.columnKleur = MyBase.Columns("Kleur")
            Me.columnUitvoering = MyBase.Columns("Uitvoering")
            Me.columnBouwjaar = MyBase.Columns("Bouwjaar")
            Me.columnBrandstof = MyBase.Columns("Brandstof")
            Me.columnLeverdatum = MyBase.Columns("Leverdatum")
            Me.columnGeraamdeLooptijd = MyBase.Columns("GeraamdeLooptijd")
            Me.columnWerkelijkeEinddatum = MyBase.Columns("WerkelijkeEinddatum")
            Me.columnMaandenInGebruik = MyBase.Columns("MaandenInGebruik")
            Me.columnNettoCatalogusprijs = MyBase.Columns("NettoCatalogusprijs")
            Me.columnBPM = MyBase.Columns("BPM")
            Me.columnBrutoCatalogusprijs = MyBase.Columns("BrutoCatalogusprijs")
            Me.columnBPMMnd = MyBase.Columns("BPMMnd")
            Me.columnKilometersPerJaar = MyBase.Columns("KilometersPerJaar")
            Me.columnTankpasJN = MyBase.Columns("TankpasJN")
            Me.columnLeaseJN = MyBase.Columns("LeaseJN")
            Me.columnEigendomNaLeaseJN = MyBase.Columns("EigendomNaLeaseJN")
            Me.columnIngangsdatumLease = MyBase.Columns("IngangsdatumLease")
            Me.columnEinddatumLease = MyBase.Columns("EinddatumLease")
            Me.columnContractnummerLease = MyBase.Columns("ContractnummerLease")
            Me.columnBijtellingspercentage = MyBase.Columns("Bijtellingspercentage")
            Me.columnBijtellingPerJaar = MyBase.Columns("BijtellingPerJaar")
            Me.columnMaandbedragLease = MyBase.Columns("MaandbedragLease")
            Me.columnMaxKilometersLease = MyBase.Columns("MaxKilometersLease")
            Me.columnMeerprijsKilometersLease = MyBase.Columns("MeerprijsKilometersLease")
            Me.columnVoorschotBrandstofLease = MyBase.Columns("VoorschotBrandstofLease")
            Me.columnBegindatumEigendom = MyBase.Columns("BegindatumEigendom")
            Me.columnEinddatumEigendom = MyBase.Columns("EinddatumEigendom")
            Me.columnBeginwaardeEigendom = MyBase.Columns("BeginwaardeEigendom")
            Me.columnRestwaardeEigendom = MyBase.Columns("RestwaardeEigendom")
            Me.columnAfschrijvingPerMaand = MyBase.Columns("AfschrijvingPerMaand")
            Me.columnGeraamdeOnderhoudskostenMnd = MyBase.Columns("GeraamdeOnderhoudskostenMnd")
            Me.columnGeraamdeBrandstofkostenMnd = MyBase.Columns("GeraamdeBrandstofkostenMnd")
            Me.columnOpmerkingen = MyBase.Columns("Opmerkingen")
            Me.columnLeverancier = MyBase.Columns("Leverancier")
            Me.columnLeverancierAdres = MyBase.Columns("LeverancierAdres")
            Me.columnLeverancierPostcode = MyBase.Columns("LeverancierPostcode")
            Me.columnLeverancierPlaats = MyBase.Columns("LeverancierPlaats")
            Me.columnLeverancierLand = MyBase.Columns("LeverancierLand")
            Me.columnLeverancierTelNr = MyBase.Columns("LeverancierTelNr")
            Me.columnLeningnummer = MyBase.Columns("Leningnummer")
            Me.columnKredietverstrekker = MyBase.Columns("Kredietverstrekker")
            Me.columnHoofdsom = MyBase.Columns("Hoofdsom")
            Me.columnAflossingMnd = MyBase.Columns("AflossingMnd")
            Me.columnRentevergoedingMnd = MyBase.Columns("RentevergoedingMnd")
            Me.columnPolisnummer = MyBase.Columns("Polisnummer")
            Me.columnVerzekeraar = MyBase.Columns("Verzekeraar")
            Me.columnVerzekerdBedrag = MyBase.Columns("VerzekerdBedrag")
            Me.columnJaarpremie = MyBase.Columns("Jaarpremie")
            Me.columnPeriode = MyBase.Columns("Periode")
            Me.columnBegindatumPeriode = MyBase.Columns("BegindatumPeriode")
            Me.columnEinddatumPeriode = MyBase.Columns("EinddatumPeriode")
            Me.columnAantalMaandenPeriode = MyBase.Columns("AantalMaandenPeriode")
            Me.columnAantalDagenPeriode = MyBase.Columns("AantalDagenPeriode")
            Me.columnLeasePeriodeJN = MyBase.Columns("LeasePeriodeJN")
            Me.columnKilometerregistratieJN = MyBase.Columns("KilometerregistratieJN")
            Me.columnBijtellingJN = MyBase.Columns("BijtellingJN")
            Me.columnBijtellingsBedragBerijder = MyBase.Columns("BijtellingsBedragBerijder")
            Me.columnEigenBijdrageBerijder = MyBase.Columns("EigenBijdrageBerijder")
            Me.columnBijtellingsBedragBerijderEffectief = MyBase.Columns("BijtellingsBedragBerijderEffectief")
            Me.columnBTWPercentageOverPrivegebruik = MyBase.Columns("BTWPercentageOverPrivegebruik")
            Me.columnBTWBijtellingsBedragOverPrivegebruik = MyBase.Columns("BTWBijtellingsBedragOverPrivegebruik")
            Me.columnBedragHouderschapsbelasting = MyBase.Columns("BedragHouderschapsbelasting")
            Me.columnGeredenKilometers = MyBase.Columns("GeredenKilometers")
            Me.columnBrandstofkosten = MyBase.Columns("Brandstofkosten")
            Me.columnBerijderNaam = MyBase.Columns("BerijderNaam")
            Me.columnBerijderPersoneelsId = MyBase.Columns("BerijderPersoneelsId")
            Me.columnOnderhoudskosten = MyBase.Columns("Onderhoudskosten")
            Me.columnOpmerkingenPeriode = MyBase.Columns("OpmerkingenPeriode")
        End Sub
    End Class

    Partial Public Class tblWagenParkRow

        Public Property LeverancierLand() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.LeverancierLandColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeverancierLand' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierLandColumn) = value
            End Set
        End Property

        Public Property LeverancierTelNr() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.LeverancierTelNrColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeverancierTelNr' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierTelNrColumn) = value
            End Set
        End Property

        Public Property Leningnummer() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.LeningnummerColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Leningnummer' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeningnummerColumn) = value
            End Set
        End Property

        Public Property Kredietverstrekker() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.KredietverstrekkerColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kredietverstrekker' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.KredietverstrekkerColumn) = value
            End Set
        End Property

        Public Property Hoofdsom() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.HoofdsomColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hoofdsom' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.HoofdsomColumn) = value
            End Set
        End Property

        Public Property AflossingMnd() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.AflossingMndColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AflossingMnd' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.AflossingMndColumn) = value
            End Set
        End Property

        Public Property RentevergoedingMnd() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.RentevergoedingMndColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentevergoedingMnd' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.RentevergoedingMndColumn) = value
            End Set
        End Property

        Public Property Polisnummer() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.PolisnummerColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Polisnummer' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.PolisnummerColumn) = value
            End Set
        End Property

        Public Property Verzekeraar() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.VerzekeraarColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Verzekeraar' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.VerzekeraarColumn) = value
            End Set
        End Property

        Public Property VerzekerdBedrag() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.VerzekerdBedragColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerzekerdBedrag' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.VerzekerdBedragColumn) = value
            End Set
        End Property

        Public Property Jaarpremie() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.JaarpremieColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Jaarpremie' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.JaarpremieColumn) = value
            End Set
        End Property

        Public Property Periode() As Short
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.PeriodeColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Periode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.PeriodeColumn) = value
            End Set
        End Property

        Public Property BegindatumPeriode() As Global.System.DateTimeOffset
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BegindatumPeriodeColumn), Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BegindatumPeriode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BegindatumPeriodeColumn) = value
            End Set
        End Property

        Public Property EinddatumPeriode() As Global.System.DateTimeOffset
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.EinddatumPeriodeColumn), Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EinddatumPeriode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.EinddatumPeriodeColumn) = value
            End Set
        End Property

        Public Property AantalMaandenPeriode() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.AantalMaandenPeriodeColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AantalMaandenPeriode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.AantalMaandenPeriodeColumn) = value
            End Set
        End Property

        Public Property AantalDagenPeriode() As Short
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.AantalDagenPeriodeColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AantalDagenPeriode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.AantalDagenPeriodeColumn) = value
            End Set
        End Property

        Public Property LeasePeriodeJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.LeasePeriodeJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeasePeriodeJN' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeasePeriodeJNColumn) = value
            End Set
        End Property

        Public Property KilometerregistratieJN() As Boolean
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.KilometerregistratieJNColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KilometerregistratieJN' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.KilometerregistratieJNColumn) = value
            End Set
        End Property

        Public Property BijtellingJN() As Boolean
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BijtellingJNColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BijtellingJN' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BijtellingJNColumn) = value
            End Set
        End Property

        Public Property BijtellingsBedragBerijder() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BijtellingsBedragBerijderColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BijtellingsBedragBerijder' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BijtellingsBedragBerijderColumn) = value
            End Set
        End Property

        Public Property EigenBijdrageBerijder() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.EigenBijdrageBerijderColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EigenBijdrageBerijder' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.EigenBijdrageBerijderColumn) = value
            End Set
        End Property

        Public Property BijtellingsBedragBerijderEffectief() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BijtellingsBedragBerijderEffectiefColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BijtellingsBedragBerijderEffectief' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BijtellingsBedragBerijderEffectiefColumn) = value
            End Set
        End Property

        Public Property BTWPercentageOverPrivegebruik() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BTWPercentageOverPrivegebruikColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BTWPercentageOverPrivegebruik' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BTWPercentageOverPrivegebruikColumn) = value
            End Set
        End Property

        Public Property BTWBijtellingsBedragOverPrivegebruik() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BTWBijtellingsBedragOverPrivegebruikColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BTWBijtellingsBedragOverPrivegebruik' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BTWBijtellingsBedragOverPrivegebruikColumn) = value
            End Set
        End Property

        Public Property BedragHouderschapsbelasting() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BedragHouderschapsbelastingColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedragHouderschapsbelasting' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BedragHouderschapsbelastingColumn) = value
            End Set
        End Property

        Public Property GeredenKilometers() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.GeredenKilometersColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeredenKilometers' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.GeredenKilometersColumn) = value
            End Set
        End Property

        Public Property Brandstofkosten() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BrandstofkostenColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Brandstofkosten' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BrandstofkostenColumn) = value
            End Set
        End Property

        Public Property BerijderNaam() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BerijderNaamColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BerijderNaam' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BerijderNaamColumn) = value
            End Set
        End Property

        Public Property BerijderPersoneelsId() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.BerijderPersoneelsIdColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BerijderPersoneelsId' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BerijderPersoneelsIdColumn) = value
            End Set
        End Property

        Public Property Onderhoudskosten() As Decimal
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.OnderhoudskostenColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Onderhoudskosten' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.OnderhoudskostenColumn) = value
            End Set
        End Property

        Public Property OpmerkingenPeriode() As String
            Get
                Try
                    Return CType(Me(Me.tabletblWagenPark.OpmerkingenPeriodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpmerkingenPeriode' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.OpmerkingenPeriodeColumn) = value
            End Set
        End Property
    End Class


    Public Delegate Sub tblWagenParkRowChangeEventHandler(ByVal sender As Object, ByVal e As tblWagenParkRowChangeEvent)

    Public Class tblWagenParkRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblWagenParkRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblWagenParkRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblWagenParkRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
