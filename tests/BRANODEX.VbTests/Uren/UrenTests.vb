Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Text
Imports System.Threading
Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace Uren

    ''' <summary>
    ''' The hours program's steps that run without a window: the week overview, day registration, approvals, planning,
    ''' the overviews and their reports, tariff recalculation, the appointment check, the work-code picker and the scripts.
    ''' The program runs in the Dutch culture (App.SetCulture), so the tests do too.
    ''' </summary>
    Public Class UrenTests
        Implements IDisposable

        Private ReadOnly oud As CultureInfo = Thread.CurrentThread.CurrentCulture
        Private ReadOnly f As New FenriRaUren.ClsDatatables

        Public Sub New()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = oud
        End Sub

        Private Shared Function Control(naam As String) As Object
            Return Activator.CreateInstance(Type.GetType("System.Windows.Controls." & naam & ", PresentationFramework"))
        End Function

        <Fact>
        Public Sub WeekoverzichtTeltUrenPerDagEnSoortZonderArtikelen()
            Dim regels As DataTable = Venster.Tabel("Jaar:i Jaarcode:i Week:i UrenJN:s Zoekcode:s AfspraakID:i KlantNr:s BedrijfsNaam:s PersoonID:i PersoonIDSort:s PersoneelsID:s MedewerkerNaam:s WerkcodeID:s Categorie:s TariefcodeID:s ArtikelID:s Omschrijving:s Toelichting:s Afdeling:s Eenheidsprijs:m Dag:s Aantal:m Datum:d",
                {2024, 2023, 10, "True", "JANSEN", 0, "100", "Jansen BV", 7, "007", "JDV", "Jan", "ADM", "Adm", "T1", "-", "Administratie", "", "-", 80D, "Monday", 2D, New Date(2024, 3, 4)},
                {2024, 2023, 10, "True", "JANSEN", 0, "100", "Jansen BV", 7, "007", "JDV", "Jan", "ADM", "Adm", "T1", "-", "Administratie", "", "-", 80D, "Wednesday", 1.5D, New Date(2024, 3, 6)},
                {2024, 0, 10, "True", "-", 0, "-", "-", 7, "007", "JDV", "Jan", "OVERLEG", "Intern", "", "-", "Overleg", "", "-", 0D, "Tuesday", 1D, New Date(2024, 3, 5)},
                {2024, 0, 10, "False", "JANSEN", 0, "100", "Jansen BV", 7, "007", "JDV", "Jan", "-", "-", "", "KM", "Kilometers", "", "-", 0.23D, "Thursday", 30D, New Date(2024, 3, 7)})

            Dim week As DataTable = f.dtLINQGetWeekoverzichtArtikelenEnUren(f.dtVulVirtualPMdtWeek(regels, False))
            Dim adm As DataRow = week.Select("WerkcodeID='ADM'").Single()
            Assert.Equal({2D, 0D, 1.5D, 3.5D}, {adm("MaAantal"), adm("DiAantal"), adm("WoAantal"), adm("TotaalAantal")})
            Assert.Equal(30D, week.Select("ArtikelID='KM'").Single()("DoAantal"))

            Dim totalen As DataTable = f.dtLINQGetWeekTotalenUrenDirectIndirect(week)
            Assert.Equal(3.5D, totalen.Select("UrenTekst='Totaal directe uren'").Single()("TotaalAantal"))
            Assert.Equal(1D, totalen.Select("UrenTekst='Totaal indirecte uren'").Single()("DiAantal"))
            Assert.Equal(4.5D, f.dtLINQGetWeekTotalenUrenAlles(week).Rows(0)("TotaalAantal"))
            Assert.Equal(202405, New Venster("FenriRaUren.UrenRegistratieWindow").Roep("MaakJaarWeekNummer", 2024, 5))
        End Sub

        <Fact>
        Public Sub DagregistratieSchoontKloktijdenOpEnToontUrenEnOmzet()
            Dim v As New Venster("FenriRaUren.TimeRegistrationWindow")
            Dim tijd As Object = v.Zet("txtVan")
            Dim schoon = Function(invoer As String) As String
                             tijd.Text = invoer
                             v.Roep("OpschonenInvoerTijd", tijd)
                             Return tijd.Text
                         End Function
            Assert.Equal({"09:05", "14:30", "07:00", "00:00", "08:00"}, {schoon("9.5"), schoon("14-3o"), schoon("7"), schoon("25"), schoon("8:75")})

            Dim uren As Object = Control("TextBlock")
            uren.Text = "7,5"
            Assert.Equal("7 uur, 30 minuten", v.Roep("CountDagUrenAnaloog", uren))

            Dim bedrag As Object = v.Zet("lblBedrag")
            v.Zet("priv_bNieuweRegel", True)
            Venster.ZetApp("IsTarievenZichtbaarAllowed", False)
            v.Roep("BerekenBedrag", 2.5D, 80D, False)
            Assert.Equal("omzet vlgs huidige invoer: 2,50 x € 80,00 = € 200,00", bedrag.Text)
            Assert.Equal(1, CInt(bedrag.Visibility)) ' hidden without the right to see rates
            v.Roep("BerekenBedrag", 0D, 80D, False)
            Assert.Equal("", bedrag.Text)
        End Sub

        <Fact>
        Public Sub SubwerkcodesWordenToegevoegdBijgewerktEnVerwijderd()
            Dim v As New Venster("FenriRaUren.TimeRegistrationWindow", "CREATE TABLE tblDagregistraties (ID INTEGER PRIMARY KEY, Datum DATETIME, BasisregistratieID INT, RelatieID INT, EntiteitID INT, ArtikelID INT, WerkcodeID TEXT, AfspraakID INT, Eenheidsprijs REAL, Bedrag REAL, Aantal REAL, AantalAfgeboekt REAL, PersoonID INT, AfdelingID INT, FunctieID INT)",
                                 "INSERT INTO tblDagregistraties (ID, BasisregistratieID, WerkcodeID, Aantal, EntiteitID) VALUES (11, 10, 'KOPIE', 1, 1), (12, 10, 'POST', 1, 1)")
            v.AlsInstelling()
            v.KenKolommen("tblDagregistraties", "ID:int", "Datum:datetime", "BasisregistratieID:int", "RelatieID:int", "EntiteitID:int", "ArtikelID:int", "WerkcodeID:varchar", "AfspraakID:int",
                          "Eenheidsprijs:float", "Bedrag:float", "Aantal:float", "AantalAfgeboekt:float", "PersoonID:int", "AfdelingID:int", "FunctieID:int")
            v.Zet("_database", v.Db)
            v.Zet("PMfuncties", New BRANODEX.Functies)
            v.Zet("PMdtSubs", Venster.Tabel("DagregistratieID:i SubType:i SubsID:s Aantal:m", {0, 4, "SCAN", 2D}, {11, 4, "KOPIE", 3D}, {12, 4, "POST", 0D}, {0, 4, "LEEG", 0D}))

            v.Roep("SchrijfSubsNaarDB", 10, New Date(2024, 3, 4), 5, 7, 2)

            Dim rijen As New DataTable
            v.Db.GetData("SELECT WerkcodeID, BasisregistratieID, Aantal, RelatieID, PersoonID, EntiteitID FROM tblDagregistraties ORDER BY WerkcodeID", rijen)
            Assert.Equal({"KOPIE 10 3   2", "SCAN 10 2 5 7 2"}, rijen.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
        End Sub

        <Fact>
        Public Sub ManagerAccordeertDeWeekEnMedewerkerZijnDag()
            Dim v As New Venster("FenriRaUren.DayApprovalWindow", "CREATE TABLE tblDagaccorderingen (ID INTEGER PRIMARY KEY, Datum DATETIME, PersoonID INT, DatumPersoon DATETIME, DatumManager DATETIME, ManagerID INT)")
            v.AlsInstelling()
            v.KenKolommen("tblDagaccorderingen", "Datum:datetime", "PersoonID:int", "DatumPersoon:datetime", "DatumManager:datetime", "ManagerID:int")
            v.Zet("_database", v.Db)
            v.Zet("PMFuncties", New BRANODEX.Functies)
            v.Zet("priv_dBeginDatumWeek", New Date(2024, 3, 4))
            v.Zet("priv_dEindDatumWeek", New Date(2024, 3, 10))
            Venster.ZetApp("PersoonID", 3)

            v.Roep("SchrijfNaarDB", 1, 7, False, True, Date.MinValue, Date.MinValue)
            v.Roep("SchrijfNaarDB", 1, 8, True, True, New Date(2024, 3, 6), Date.MinValue)

            Dim rijen As New DataTable
            v.Db.GetData("SELECT PersoonID, Datum, DatumPersoon, DatumManager, ManagerID FROM tblDagaccorderingen ORDER BY PersoonID, Datum", rijen)
            Dim week = rijen.Select("PersoonID=7")
            Assert.Equal(Enumerable.Range(4, 7).Select(Function(d) New Date(2024, 3, d)), week.Select(Function(r) CDate(r("Datum")).Date))
            Assert.All(week, Sub(r) Assert.True(CInt(r("ManagerID")) = 3 AndAlso Not IsDBNull(r("DatumManager")) AndAlso IsDBNull(r("DatumPersoon"))))
            Dim dag As DataRow = rijen.Select("PersoonID=8").Single()
            Assert.True(CDate(dag("Datum")).Date = New Date(2024, 3, 6) AndAlso Not IsDBNull(dag("DatumPersoon")) AndAlso IsDBNull(dag("ManagerID")))
        End Sub

        <Fact>
        Public Sub PlanurenTonenUrenEnMinuten()
            Dim v As New Venster("FenriRaUren.PlanHoursEditWindow")
            Dim tekst As Object = Control("TextBlock")
            Dim invoer As Object = Control("TextBox")
            Dim analoog = Function(uren As Double, dag As String) As String
                              invoer.Text = dag
                              v.Roep("CountUrenAnaloog", tekst, If(dag Is Nothing, Nothing, invoer), uren)
                              Return tekst.Text
                          End Function
            Assert.Equal({"7 u, 45 m", "-1 u, 30 m", "8 u, 0 m", "2 u, 59 m", "-"}, {analoog(7.75, Nothing), analoog(-1.5, Nothing), analoog(0, "8"), analoog(0, "2,99"), analoog(0, "x")})
        End Sub

        <Fact>
        Public Sub KlantoverzichtMiddeltContracturenEnTeltTarief()
            Dim uren As DataTable = Venster.Tabel("Type:s Jaar:i Week:i WeekSort:s Jaarcode:i Van:d TM:d WerkcodeID:s Omschrijving:s Zoekcode:s KlantNr:s BedrijfsNaam:s MedewerkerNaam:s PersoneelsID:s Ma:m Di:m Woe:m Don:m Vrij:m Zat:m Zo:m UrenDirectAantal:m UrenIndirectAantal:m UrenAantal:m Eenheidsprijs:m",
                {"DirecteUren", 2024, 10, "202410", 2023, New Date(2024, 3, 4), New Date(2024, 3, 10), "ADM", "Adm", "JANSEN", "100", "Jansen BV", "Jan", "JDV", 8D, 8D, 8D, 8D, 8D, 0D, 0D, 2D, 0D, 2D, 50D},
                {"DirecteUren", 2024, 10, "202410", 2023, New Date(2024, 3, 4), New Date(2024, 3, 10), "ADM", "Adm", "JANSEN", "100", "Jansen BV", "Jan", "JDV", 8D, 8D, 8D, 8D, 8D, 0D, 0D, 3D, 0D, 3D, 60.5D},
                {"IndirecteUren", 2024, 10, "202410", DBNull.Value, New Date(2024, 3, 4), New Date(2024, 3, 10), "OVERLEG", "Overleg", "-", "-", "-", "Jan", "JDV", 8D, 8D, 8D, 8D, 8D, 0D, 0D, 0D, 4D, 4D, 0D})

            Dim klant As DataRow = f.dtLINQGetWeekoverzichtUren_WKU1_WKU3_WKU4(uren).Rows.Cast(Of DataRow).Single()
            Assert.Equal({"ADM", "40", "5", "281,5"}, {klant("Werkcode"), klant("ContractUren").ToString, klant("UrenDirect").ToString, klant("Tarief").ToString})
            Dim indirect As DataRow = f.dtLINQGetWeekoverzichtUren_WPU5_WPU6(uren).Rows.Cast(Of DataRow).Single()
            Assert.Equal({"OVERLEG", "4"}, {indirect("Werkcode"), indirect("UrenIndirect").ToString})
        End Sub

        ''' <summary>A whole week counted from a Monday: a function that ends on that Sunday or that Monday still counts its
        ''' last day, as the end date counts on a single day (BETWEEN). The query takes dates month first (7-1-2024 is 1 July).</summary>
        <Fact>
        Public Sub ContracturenVanEenHeleWeekTellenDeEinddatumMee()
            Dim dagen As String = String.Join(", ", {"Ma", "Di", "Wo", "Do", "Vr", "Za", "Zo"}.Select(Function(d) d & "Oneven REAL"))
            Dim v As New Venster("FenriRaUren.ClsDatatables", "CREATE TABLE DatumTabel13 (Jaar INT, Week INT, Van TEXT, TM TEXT)", "INSERT INTO DatumTabel13 VALUES (2024, 27, '0', 'A')",
                                 "CREATE TABLE tblPersoneelEigenFuncties (PersoonID INT, BeginDatum TEXT, EindDatum TEXT, " & dagen & ")",
                                 "INSERT INTO tblPersoneelEigenFuncties VALUES (7, '1-1-2024', '7-7-2024', 8, 8, 8, 8, 8, 1, 2), (8, '1-1-2024', '9-9-2024', 8, 8, 8, 8, 8, 1, 2)")
            v.AlsInstelling()
            Assert.Equal(43D, f.GetSUMContractUrenPersoneelOverPeriode(v.Db, New Date(2024, 7, 1), 7, "", 7))
            Assert.Equal(8D, f.GetSUMContractUrenPersoneelOverPeriode(v.Db, New Date(2024, 9, 9), 7, "", 8))
        End Sub

        ''' <summary>A function that begins on the Thursday of a whole week counts its Thursday to Sunday, as the same days
        ''' counted one at a time do (2-4-2024 is a Tuesday, 1-4-2024 the Monday).</summary>
        <Fact>
        Public Sub ContracturenVanEenHeleWeekTellenEenFunctieDieInDeWeekBegint()
            Dim dagen As String = String.Join(", ", {"Ma", "Di", "Wo", "Do", "Vr", "Za", "Zo"}.Select(Function(d) d & "Oneven REAL"))
            Dim v As New Venster("FenriRaUren.ClsDatatables", "CREATE TABLE DatumTabel13 (Jaar INT, Week INT, Van TEXT, TM TEXT)", "INSERT INTO DatumTabel13 VALUES (2024, 27, '0', 'A')",
                                 "CREATE TABLE tblPersoneelEigenFuncties (PersoonID INT, BeginDatum TEXT, EindDatum TEXT, " & dagen & ")",
                                 "INSERT INTO tblPersoneelEigenFuncties VALUES (9, '4-4-2024', NULL, 8, 8, 8, 8, 8, 1, 2)")
            v.AlsInstelling()
            Assert.Equal(19D, f.GetSUMContractUrenPersoneelOverPeriode(v.Db, New Date(2024, 4, 2), 6, "", 9))
            Assert.Equal(19D, f.GetSUMContractUrenPersoneelOverPeriode(v.Db, New Date(2024, 4, 1), 7, "", 9))
        End Sub

        <Theory>
        <InlineData("FenriRaUren.rptUrenOptieK1", "dsUren_tblUrenOverzicht", "Jaar|Week|Zoekcode|Werkcode|ContractUren|Tarief")>
        <InlineData("FenriRaUren.rptUrenPlanningVsUren", "dsUrenPlanning_tblVergelijkingPlanVsGerealiseerd", "Jaar|Week|PersoneelsID|UrenMa|PlanUrenMa")>
        <InlineData("PM_LorraLin.rptDagstaatTijdlijnen", "dsUren_tblDagRegistratiesTijdlijnen", "Starttijd|Eindtijd|Uren|Zoekcode|Werkcode")>
        Public Sub RapportToontDeRegelsEnDeSelectie(rapport As String, bron As String, kolommen As String)
            Dim dt As New DataTable
            For Each kolom As String In kolommen.Split("|"c)
                dt.Columns.Add(kolom)
            Next
            dt.Rows.Add(dt.Columns.Cast(Of DataColumn).Select(Function(c) "w-" & c.ColumnName).ToArray())
            Dim report As New LocalReport
            report.LoadReportDefinition(GetType(FenriRaUren.App).Assembly.GetManifestResourceStream(rapport & ".rdlc"))
            report.DataSources.Add(New ReportDataSource(bron, dt))
            ' The parameters clsFuncties and clsMaakDagRapportTijdlijnen set.
            report.SetParameters({New ReportParameter("Titel", "Uren"), New ReportParameter("Aanmaakdatum", "01-03-2024"),
                                  New ReportParameter("UserID", "JDV"), New ReportParameter("CriteriaString", "- week 10")})

            Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

            Assert.All(kolommen.Split("|"c), Sub(k) Assert.Contains("w-" & k, tekst))
            Assert.Contains("CriteriaString: - week 10", tekst)
        End Sub

        <Fact>
        Public Sub HerberekeningKiestKlanttariefNaarVoorkeurPersoonOfWerkcode()
            Dim v As New Venster("FenriRaUren.TariffRecalcWindow",
                                 "CREATE TABLE tblKlantPersoneelstarieven (RelatieID INT, TariefgroepID INT, PersoneelslidID INT, WerkcodeID TEXT, TariefcodeID TEXT)",
                                 "CREATE TABLE tblKlantWerkcodetarieven (RelatieID INT, TariefgroepID INT, PersoneelslidID INT, WerkcodeID TEXT, TariefcodeID TEXT)",
                                 "CREATE TABLE Klanten (RelatieID INT, TariefgroepID INT)",
                                 "INSERT INTO Klanten VALUES (5, 0), (6, 2)",
                                 "INSERT INTO tblKlantPersoneelstarieven VALUES (5, NULL, 7, 'ADM', 'P-ADM'), (NULL, 2, 7, NULL, 'P-GROEP')",
                                 "INSERT INTO tblKlantWerkcodetarieven VALUES (5, NULL, NULL, 'ADM', 'W-ADM'), (5, NULL, NULL, 'O''B', 'W-OB')")
            v.Zet("PMdb", v.Db)
            Dim code = Function(relatie As Integer, werkcode As String, voorkeur As String) CStr(v.Roep("GetJuisteTariefcode", relatie, werkcode, New Date(2024, 3, 4), 7, voorkeur))

            Assert.Equal("P-ADM", code(5, "ADM", "Persoon"))
            Assert.Equal("W-ADM", code(5, "ADM", "Werkcode"))
            Assert.Equal("W-OB", code(5, "O'B", "Persoon"))
            Assert.Equal("P-GROEP", code(6, "ADM", "Werkcode"))
        End Sub

        <Fact>
        Public Sub AfspraakcontroleTeltDeOvereenkomendeAfspraakgegevens()
            Dim v As New Venster("FenriRaUren.AppointmentControlWindow",
                                 "CREATE TABLE tblFactuurafspraken (ID INT, Naam TEXT, IsArtikel INT, RelatieID INT, Jaarcode INT, Startdatum TEXT, Einddatum TEXT, EntiteitID INT)",
                                 "CREATE TABLE tblFactuurafspraakregels (AfspraakID INT, PersoneelslidID INT, ArtikelID INT, WerkcodeID TEXT)",
                                 "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT)", "CREATE TABLE tblArtikelen (ID INT, Code TEXT)", "CREATE TABLE tblEntiteiten (ID INT, Entiteit TEXT)",
                                 "INSERT INTO tblFactuurafspraken VALUES (9, 'Jaarwerk', 0, 5, 2023, '1-1-2024', NULL, 1)",
                                 "INSERT INTO tblFactuurafspraakregels VALUES (9, 7, 0, 'ADM')", "INSERT INTO tblPersoneelEigen VALUES (7, 'JDV')")
            v.AlsInstelling()
            v.Zet("PMdb", v.Db)
            v.Zet("PMFuncties", New BRANODEX.Functies)
            v.Zet("PMDTfiller", f)
            Dim rijen As DataTable = Venster.Tabel("RelatieID:i FactuurAfspraakID:i PersoonID:i JaarcodeInReg:i WerkcodeInReg:s ArtikelID:i Datum:d MedewInAfspraak:s JaarcodeInAfspraak:s WerkcodeInAfspraak:s ArtikelcodeInAfspraak:s AantalMatches:i",
                {5, 9, 7, 2023, "ADM", DBNull.Value, New Date(2024, 3, 4), "", "", "", "", 0},
                {5, 9, 8, 2023, "ADM", DBNull.Value, New Date(2024, 3, 4), "", "", "", "", 0})

            Dim passend As DataRow = v.Roep("drUpdateRow", rijen.Rows(0))
            Assert.Equal({"JDV", "2023", "ADM", "3"}, {passend("MedewInAfspraak"), passend("JaarcodeInAfspraak"), passend("WerkcodeInAfspraak"), passend("AantalMatches").ToString})
            Assert.Equal(0, CInt(CType(v.Roep("drUpdateRow", rijen.Rows(1)), DataRow)("AantalMatches")))
        End Sub

        <Fact>
        Public Sub WerkcodekiezerToontActieveIndirecteWerkcodesEnZoektLetterlijk()
            Dim v As New Venster("PM_LorraLin.WerkcodeSelectionWindow",
                                 "CREATE TABLE tblWerkcodes (Werkcode TEXT, Omschrijving TEXT, WerkcodegroepID INT, ActiefJN INT, Indirect INT, Direct INT)",
                                 "CREATE TABLE tblWerkcodeArtikelen (WerkcodeID TEXT)", "CREATE TABLE tblArtikelWerkcodes (WerkcodeID TEXT)", "CREATE TABLE tblWerkcodegroepen (ID INT, Naam TEXT)",
                                 "INSERT INTO tblWerkcodes VALUES ('OVERLEG', 'Overleg 50%', 1, 1, 1, 0), ('OUD', 'Oud', 1, 0, 1, 0), ('ADM', 'Administratie', 1, 1, 0, 1), ('OPL', 'Opleiding', 1, 1, 1, 0), ('KM', 'Km', 1, 1, 1, 0)",
                                 "INSERT INTO tblWerkcodeArtikelen VALUES ('OPL')", "INSERT INTO tblArtikelWerkcodes VALUES ('KM')", "INSERT INTO tblWerkcodegroepen VALUES (1, 'Intern')")
            v.Zet("PMdb", v.Db)
            v.Zet("PMDTfiller", f)
            v.Zet("pub_sGeselecteerdeDatum", "4-3-2024")

            v.Roep("VulDataTableWerkcodes")
            Dim codes As DataTable = CType(v.W.GetType().GetField("PMdtWerkcodes", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v.W), DataTable)
            Assert.Equal({"OPL|2", "OVERLEG|1"}, codes.Rows.Cast(Of DataRow).Select(Function(r) r("Werkcode") & "|" & r("HasSubs")))
            Dim zoek = Function(tekst As String) codes.Select("Omschrijving LIKE '%" & CStr(v.Roep("EscapeLikeValue", tekst)) & "%'").Length
            Assert.Equal({1, 0, 2}, {zoek("50%"), zoek("5%"), zoek("O")})
        End Sub

        <Fact>
        Public Sub TimerPauzeertEnGaatVerderEnToontDeTijdInUren()
            Dim v As New Venster("FenriRaUren.TimeRegistrationWindow2")
            Dim klok As Stopwatch = v.Zet("priv_Stopwatch", Stopwatch.StartNew())
            Dim knop As Object = v.Zet("cmdPauze"), tijd As Object = v.Zet("txtTijd"), uren As Object = v.Zet("txtUren")

            v.Roep("cmdPauze_Click", Nothing, Nothing)
            Dim stand As TimeSpan = klok.Elapsed
            v.Roep("priv_Klok_Tick", Nothing, EventArgs.Empty)
            Assert.Equal({"False", "Verder", stand.ToString("hh\:mm\:ss"), "0,00 uur"}, {klok.IsRunning.ToString, knop.Content, tijd.Text, uren.Text})
            Assert.Equal(stand, klok.Elapsed)
            v.Roep("cmdPauze_Click", Nothing, Nothing)
            Assert.Equal({"True", "Pauze"}, {klok.IsRunning.ToString, knop.Content})
        End Sub

        <Fact>
        Public Sub TimerGeeftZijnTijdBijHetSluitenAanDeDagregistratieDieHemOpende()
            Dim dag As New Venster("FenriRaUren.TimeRegistrationWindow")
            Dim uren As Object = dag.Zet("txtUren"), analoog As Object = dag.Zet("txtUrenAnaloog")
            Dim entiteit As Object = dag.Zet("cmbEntiteit", FormatterServices.GetUninitializedObject(Type.GetType("BRANODEX.Controls.FilteredComboBox, BRANODEX.Controls")))
            entiteit.Items.Add(1) : entiteit.Items.Add(3)
            dag.Zet("lblBedrag")
            dag.Zet("priv_bNieuweRegel", True) ' a new line is being entered: it takes the time
            Dim timer As New Venster("FenriRaUren.TimeRegistrationWindow2")
            Dim klok As Stopwatch = timer.Zet("priv_Stopwatch", New Stopwatch)
            GetType(Stopwatch).GetField("elapsed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(klok, CLng(1.25 * 3600 * Stopwatch.Frequency))
            timer.Zet("priv_Klok")
            timer.Zet("parentFormTimer", dag.W)
            timer.Zet("pub_iTimerDefaultEntiteitMedewerker", 3)
            Venster.ZetApp("app_iNumberOfOpenedWindows", 3)

            timer.Roep("TimeRegistrationWindow2_Closing", Nothing, New ComponentModel.CancelEventArgs)
            Assert.Equal({"1,25", "1 uur, 15 minuten", "3"}, {uren.Text, analoog.Text, CStr(entiteit.SelectedValue)})

            ' A day registration that was closed has cleared parentFormTimer: the session still closes.
            Dim los As New Venster("FenriRaUren.TimeRegistrationWindow2")
            los.Zet("priv_Stopwatch", klok) : los.Zet("priv_Klok")
            los.Roep("TimeRegistrationWindow2_Closing", Nothing, New ComponentModel.CancelEventArgs)
            Assert.Equal(1, GetType(FenriRaUren.App).GetProperty("app_iNumberOfOpenedWindows").GetValue(Nothing))
        End Sub

        <Fact>
        Public Sub ArtikelprijsKomtVanDeTariefgroepAlsDeKlantGeenAfspraakHeeft()
            Dim v As New Venster("FenriRaUren.TimeRegistrationWindow",
                                 "CREATE TABLE tblKlantArtikelprijzen (RelatieID INT, TariefgroepID INT, ArtikelID INT, PersoneelslidID INT, Eenheidsprijs REAL)",
                                 "CREATE TABLE Klanten (RelatieID INT, TariefgroepID INT)", "INSERT INTO Klanten VALUES (5, 2)",
                                 "INSERT INTO tblKlantArtikelprijzen VALUES (5, NULL, 3, 8, 0.3), (NULL, 2, 3, NULL, 0.19), (NULL, 2, 3, 7, 0.23), (NULL, 2, 4, 7, 0.5)")
            v.AlsInstelling()
            For Each keuze In {("cmbKlant", "RelatieID", 5), ("cmbWerkcode", "ID", 3)}
                Dim combo As Object = FormatterServices.GetUninitializedObject(v.W.GetType().GetField("_" & keuze.Item1, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).FieldType)
                combo.Items.Add(Venster.Tabel(keuze.Item2 & ":i", {keuze.Item3}).DefaultView(0))
                combo.SelectedIndex = 0
                v.Zet(keuze.Item1, combo)
            Next
            v.Zet("_database", v.Db) : v.Zet("PMmisc", New BRANODEX.Miscelaneous) : v.Zet("PMfuncties", New BRANODEX.Functies)
            v.Zet("pub_iPersoonId", 7) : v.Zet("priv_dGekozenDatum", New Date(2024, 3, 4)) : v.Zet("priv_bNieuweRegel", True)

            v.Roep("GetGeselecteerdeArtikelPrijzen")

            ' The agreed price heads the prices of the article on the day (the SQL is SQL Server's, so only its text is checked).
            Assert.StartsWith(" SELECT 0 AS ID, CONVERT(DECIMAL(19,2), 0.23) AS Eenheidsprijs", v.Db.Statement)
            Assert.Contains("WHERE (tblArtikelen.ID=3) AND (tblPrijsperiodes.StartDatum<='", v.Db.Statement)
        End Sub

        ''' <summary>The day registration as the program opens it: its Excel button exports the list as shown, headed by the
        ''' window's info text; an empty list exports nothing. The file goes to the user's TEMP.</summary>
        <Fact>
        Public Sub DagregistratieExporteertDeLijstZoalsGetoondNaarExcel()
            Dim temp As String = Environment.GetEnvironmentVariable("TEMP")
            Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "excel" & Guid.NewGuid.ToString("N"))).FullName
            Dim bestand As String = map & "\Export_" & Date.Now.ToShortDateString.Replace("/", "-").Replace("\", "-") & ".xls"
            Environment.SetEnvironmentVariable("TEMP", map)
            Try
                Assert.Null(Startvensters.StartvenstersTests.Maak("FenriRaUren", "FenriRaUren.App", "FenriRaUren.TimeRegistrationWindow", New String() {},
                    Sub(w)
                        Dim uren As DataTable = Venster.Tabel("Klant:s Aantal:m", {"Aalders", 1.5D}, {"Zwart", 2D})
                        uren.DefaultView.Sort = "Klant DESC"
                        w.GetType().GetField("PMdturen", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(w, uren)
                        w.FindName("txtInfoTekst").Text = "Dagregistraties 3-6-2024"
                        Dim klik As Reflection.MethodInfo = w.GetType().GetMethod("cmdExcelStream_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        klik.Invoke(w, {Nothing, Nothing})
                        Assert.False(File.Exists(bestand))
                        For Each rij As DataRowView In uren.DefaultView
                            w.FindName("lvwUren").Items.Add(rij)
                        Next
                        klik.Invoke(w, {Nothing, Nothing})
                    End Sub, Startvensters.StartvenstersTests.Systeem))
                Dim tekst As String = File.ReadAllText(bestand)
                Assert.Matches("Dagregistraties 3-6-2024.*Zwart.*2.*Aalders.*1,5", tekst.Replace(vbCr, "").Replace(vbLf, " "))
            Finally
                Environment.SetEnvironmentVariable("TEMP", temp)
            End Try
        End Sub

        <Fact>
        Public Sub ScriptGeeftFunctieperiodesZonderAfdelingDeAfdelingAlgemeen()
            Dim v As New Venster("FenriRaUren.clsOnderhoud",
                                 "CREATE TABLE tblAfdelingen (AfdelingID INTEGER PRIMARY KEY, Afdeling TEXT)", "CREATE TABLE tblPersoneelEigenFuncties (PersoonID INT, AfdelingID INT)",
                                 "INSERT INTO tblAfdelingen (Afdeling) VALUES ('Verkoop')", "INSERT INTO tblPersoneelEigenFuncties VALUES (7, NULL), (8, 1), (9, NULL)")
            v.Roep("AanpassenDB_v10_DefaultAfdelingOpvoeren", v.Db)
            v.Roep("AanpassenDB_v10_DefaultAfdelingOpvoeren", v.Db)

            Dim rijen As New DataTable
            v.Db.GetData("SELECT PersoonID, Afdeling FROM tblPersoneelEigenFuncties f JOIN tblAfdelingen a ON a.AfdelingID = f.AfdelingID ORDER BY PersoonID", rijen)
            Assert.Equal({"7 Algemeen", "8 Verkoop", "9 Algemeen"}, rijen.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
            Assert.Equal(2, v.Db.GetCount("tblAfdelingen"))
        End Sub

        <Fact>
        Public Sub GrafiekVanEenOverzichtVanEenMaandToontDieMaandAlsTotaal()
            ' One month has no totals row: the month (added, not accepted) is the total of the pie and bar charts.
            Dim v As New Venster("FenriRaUren.ProductiviteitsOverzichtForm")
            v.Zet("PMdtProductiviteitsOverzichtTab2", Venster.Tabel("Maand:s JaarMaand:s ContractUrenAantal:m DirecteUrenAantal:m DirecteUrenBedragGrafiek:m IndirecteUrenAantal:m OverUrenAantal:m VerantwoordUrenAantal:m VerantwoordUrenPerc:m VerschilUrenAantal:m",
                {"maart '24", "202403", 160D, 100D, 10D, 20D, 0D, 120D, 75D, -40D}))
            v.Zet("optTab1") : v.Zet("optTab2").IsChecked = True
            For Each veld As String In {"ChartColumnSeries1", "ChartColumnSeries2", "ChartColumnSeries3", "ChartBarSeries1", "ChartBarSeries3", "ChartBarSeries4", "ChartBarSeries5", "txtSelectieInfoTab3", "ellipseBackgroundContractUren"}
                v.Zet(veld)
            Next
            Dim taart As Object = v.Zet("ChartPieSeries1")
            Venster.ZetApp("IsTarievenZichtbaarAllowed", True)

            v.Roep("VulGrafiekTab3")

            Assert.Equal({"120", "-40"}, CType(taart.ItemsSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("Aantal"))))
        End Sub

        <Fact>
        Public Sub ProductieoverzichtVultDeKeuzelijstenOokMetRegelsZonderMedewerkerOfKlantsoort()
            ' MedewerkerID and IsParticulier come from LEFT JOINs, so a registration can leave them null.
            Dim v As New Venster("FenriRaUren.ProductionOverviewWindow")
            Dim data As DataTable = Venster.Tabel("RelatieID:i Zoekcode:s KlantNr:s BedrijfsNaam:s MedewerkerID:i Artikelcode:s ArtikelOmschrijving:s Werkcode:s WerkcodeOmschrijving:s Categorie:s",
                {5, "JANSEN", "100", "Jansen BV", DBNull.Value, "KM", "Kilometers", DBNull.Value, DBNull.Value, DBNull.Value},
                {5, "JANSEN", "100", "Jansen BV", DBNull.Value, DBNull.Value, DBNull.Value, "ADM", "Administratie", "Intern"})
            data.Columns.Add("IsParticulier", GetType(Boolean))
            v.Zet("_productionData", data)
            v.Zet("chkKlantNr")
            Dim lijst = Function(naam As String) v.Zet(naam, FormatterServices.GetUninitializedObject(Type.GetType("BRANODEX.Controls.FilteredComboBox, BRANODEX.Controls")))
            Dim klanten As Object = lijst("cmbKlantVan"), artikelen As Object = lijst("cmbArtikelcodeVan"), werkcodes As Object = lijst("cmbWerkcodeVan")
            lijst("cmbKlantTot") : lijst("cmbArtikelcodeTot") : lijst("cmbWerkcodeTot")

            For Each stap As String In {"VulKlantenLijstjes", "VulArtikelcodeLijstjes", "VulWerkcodeLijstjes"}
                v.Roep(stap)
            Next

            Dim eerste = Function(combo As Object, kolom As String) If(combo.DataContext Is Nothing, "-", CStr(CType(combo.DataContext, DataTable).Rows(0)(kolom)))
            Assert.Equal({"5", "KM", "ADM"}, {eerste(klanten, "RelatieID"), eerste(artikelen, "Code"), eerste(werkcodes, "Code")})
        End Sub

        <Fact>
        Public Sub DagoverzichtToontPerRegelDeEenheidsprijs()
            ' Two lines of one registration with the same article at different unit prices.
            Dim regels As DataTable = Venster.Tabel("ID:i BasisregistratieID:i ArtikelID:i Datum:d Jaar:i Week:i WeekSort:s Jaarcode:i Van:d TM:d ArtikelCode:s WerkcodeID:s Toelichting:s Omschrijving:s Zoekcode:s KlantNr:s BedrijfsNaam:s MedewerkerNaam:s PersoneelsID:s Type:s MainOrSubOrRegular:i Aantal:m Eenheidsprijs:m",
                {11, 10, 3, New Date(2024, 3, 4), 2024, 10, "202410", 2023, New Date(2024, 3, 4), New Date(2024, 3, 10), "KM", DBNull.Value, DBNull.Value, "Km", "JANSEN", "100", "Jansen BV", "Jan", "JDV", "Artikel", 2, 2D, 10D},
                {12, 10, 3, New Date(2024, 3, 4), 2024, 10, "202410", 2023, New Date(2024, 3, 4), New Date(2024, 3, 10), "KM", DBNull.Value, DBNull.Value, "Km", "JANSEN", "100", "Jansen BV", "Jan", "JDV", "Artikel", 2, 3D, 12D})

            Dim dag As DataTable = f.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(regels, 2, 0)

            Assert.Equal({"2 10", "3 12"}, dag.Rows.Cast(Of DataRow).Select(Function(r) r("Aantal").ToString & " " & r("Tarief").ToString).OrderBy(Function(t) t))
        End Sub

        <Fact>
        Public Sub AccorderingDieNietIsOpgeslagenZetHetVinkjeTerug()
            ' The approval table is missing, so the write fails; DataBase keeps the error in ErrorCount and throws nothing.
            Dim v As New Venster("FenriRaUren.DayApprovalWindow")
            v.AlsInstelling()
            v.KenKolommen("tblDagaccorderingen", "Datum:datetime", "PersoonID:int", "DatumPersoon:datetime")
            v.Zet("_database", v.Db) : v.Zet("PMFuncties", New BRANODEX.Functies) : v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            v.Zet("priv_dBeginDatumWeek", New Date(2024, 3, 4))
            Dim personen As Object = v.Zet("lvwDagStatussen")
            personen.Items.Add(Venster.Tabel("PersoonID:i", {7}).DefaultView(0))
            personen.SelectedIndex = 0
            Dim vinkje As Object = Control("CheckBox")
            vinkje.Name = "chkMaAccorderingPersoonJN"
            vinkje.IsChecked = True
            Dim klik As Object = Activator.CreateInstance(Type.GetType("System.Windows.RoutedEventArgs, PresentationCore"))
            klik.OriginalSource = vinkje

            v.Roep("chkAccorderingPersoonJN_Click", vinkje, klik)

            Assert.False(vinkje.IsChecked)
        End Sub

        <Fact>
        Public Sub ProductiviteitPerMaandZetDeBegindatumOpDeEersteVanDeMaand()
            ' On the per-month tab a begin date in March moves to 1 March (a one-digit month).
            Dim v As New Venster("FenriRaUren.ProductiviteitsOverzichtForm")
            v.AlsInstelling()
            v.Zet("PMdb", v.Db) : v.Zet("PMmisc", New BRANODEX.Miscelaneous) : v.Zet("PMFuncties", New BRANODEX.Functies)
            Dim nieuw = Function(veld As String, soort As String) v.Zet(veld, FormatterServices.GetUninitializedObject(Type.GetType(soort)))
            Dim van As Object = nieuw("dpDatumVan", "BRANODEX.DatePicker, BRANODEX")
            van.SelectedDate = New Date(2024, 3, 15)
            nieuw("dpDatumTot", "BRANODEX.DatePicker, BRANODEX").SelectedDate = New Date(2024, 3, 31)
            nieuw("cmbAfdeling", "BRANODEX.Controls.FilteredComboBox, BRANODEX.Controls")
            nieuw("dgProductiviteitPerMaand", "BRANODEX.Controls.DataGrid, BRANODEX.Controls")
            Dim tabs As Object = v.Zet("tabCtrl")
            tabs.Items.Add("per medewerker") : tabs.Items.Add("per maand")
            tabs.SelectedIndex = 1
            Dim entiteit As Object = v.Zet("cmbEntiteit")
            entiteit.Items.Add(Venster.Tabel("ID:i", {0}).DefaultView(0))
            entiteit.SelectedIndex = 0
            For Each veld As String In {"cmbJaar", "lvwPersoneel", "txtSelectieInfoTab2", "cmdSelectAll", "cmdDeSelectAll"}
                v.Zet(veld)
            Next
            v.Zet("PMdtAfdelingenProductiviteitsoverzichten", Venster.Tabel("AfdelingID:i"))

            v.Roep("VulPersoneelLijst")

            Assert.Equal(New Date(2024, 3, 1), van.SelectedDate)
        End Sub

        ''' <summary>An agreement line without an employee (any employee) ahead of a line naming the employee: the second line is
        ''' compared with the registration's own employee, not with the zero the first line left.</summary>
        <Fact>
        Public Sub AfspraakcontroleVergelijktElkeAfspraakregelMetDeRegistratieZelf()
            Dim v As New Venster("FenriRaUren.AppointmentControlWindow",
                                 "CREATE TABLE tblFactuurafspraken (ID INT, Naam TEXT, IsArtikel INT, RelatieID INT, Jaarcode INT, Startdatum TEXT, Einddatum TEXT, EntiteitID INT)",
                                 "CREATE TABLE tblFactuurafspraakregels (AfspraakID INT, PersoneelslidID INT, ArtikelID INT, WerkcodeID TEXT)",
                                 "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT)", "CREATE TABLE tblArtikelen (ID INT, Code TEXT)", "CREATE TABLE tblEntiteiten (ID INT, Entiteit TEXT)",
                                 "INSERT INTO tblFactuurafspraken VALUES (9, 'Jaarwerk', 0, 5, 2023, '1-1-2024', NULL, 1)",
                                 "INSERT INTO tblFactuurafspraakregels VALUES (9, NULL, 0, 'ADM'), (9, 7, 0, 'ADM')", "INSERT INTO tblPersoneelEigen VALUES (7, 'JDV')")
            v.AlsInstelling()
            v.Zet("PMdb", v.Db)
            v.Zet("PMFuncties", New BRANODEX.Functies)
            v.Zet("PMDTfiller", f)
            Dim rijen As DataTable = Venster.Tabel("RelatieID:i FactuurAfspraakID:i PersoonID:i JaarcodeInReg:i WerkcodeInReg:s ArtikelID:i Datum:d MedewInAfspraak:s JaarcodeInAfspraak:s WerkcodeInAfspraak:s ArtikelcodeInAfspraak:s AantalMatches:i",
                {5, 9, 7, 2023, "ADM", DBNull.Value, New Date(2024, 3, 4), "", "", "", "", 0})

            Dim passend As DataRow = v.Roep("drUpdateRow", rijen.Rows(0))
            Assert.Equal({"JDV", "5"}, {passend("MedewInAfspraak"), passend("AantalMatches").ToString})
        End Sub

        ''' <summary>A week sum that comes back empty (NULL) stops the count; the reader is closed all the same, so the
        ''' window's next query on the same connection still runs.</summary>
        <Fact>
        Public Sub PlanurenTellingGeeftDeVerbindingVrijBijEenLegeDagsom()
            Dim v As New Venster("FenriRaUren.PlanHoursEditWindow",
                                 "CREATE TABLE tblUrenPlanningPerDag (IDUrenPerDag INTEGER PRIMARY KEY, PersoonID INT, Jaar INT, Week INT, Plan1 REAL, Plan2 REAL, Plan3 REAL, Plan4 REAL, Plan5 REAL, Plan6 REAL, Plan7 REAL)",
                                 "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsID TEXT)", "INSERT INTO tblPersoneelEigen VALUES (7, 'JDV')",
                                 "INSERT INTO tblUrenPlanningPerDag (PersoonID, Jaar, Week, Plan2) VALUES (7, 2024, 10, 4)")
            v.Zet("PMdb", v.Db) : v.Zet("iGeselecteerdJaar", 2024) : v.Zet("iGeselecteerdeWeek", 10) : v.Zet("sPersoonID", "JDV") : v.Zet("blNweWeekregel", True)

            v.Roep("CountAllesReedsGeplandDezeWeek")
            Assert.Equal(1, v.Db.GetCount("tblUrenPlanningPerDag"))
        End Sub

        ''' <summary>With a short time format without a leading zero (9:30): the begin time follows the latest end time of
        ''' the day (10:00, not 9:30), and the whole-hour button moves an end time before the rounded begin time up to it.</summary>
        <Fact>
        Public Sub TijdknoppenVergelijkenTijdenAlsTijd()
            Dim vorige As CultureInfo = Thread.CurrentThread.CurrentCulture
            Dim cultuur As New CultureInfo("nl-NL")
            cultuur.DateTimeFormat.ShortTimePattern = "H:mm"
            Thread.CurrentThread.CurrentCulture = cultuur
            Try
                Dim v As New Venster("FenriRaUren.TimeRegistrationWindow")
                Dim van As Object = v.Zet("txtVan"), tot As Object = v.Zet("txtTot")
                v.Zet("txtUren") : v.Zet("txtUrenAnaloog")
                v.Zet("PMdturen", Venster.Tabel("WerkcodeID:s Eindtijd:d", {"ADM", New Date(2024, 3, 4, 9, 30, 0)}, {"OVERLEG", New Date(2024, 3, 4, 10, 0, 0)}))
                v.Zet("priv_dGekozenDatum", New Date(2024, 3, 4))
                tot.Text = "8:00"

                v.Roep("GetLaatsteEindtijd")
                Assert.Equal("10:00", van.Text)

                van.Text = "10:30" : tot.Text = "9:00"
                v.Roep("cmdHeleUur_Click", Nothing, Nothing)
                Assert.Equal({"10:00", "10:00"}, {van.Text, tot.Text})
            Finally
                Thread.CurrentThread.CurrentCulture = vorige
            End Try
        End Sub

    End Class

End Namespace
