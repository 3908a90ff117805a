Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Microsoft.Reporting.WinForms
Imports ObviTra
Imports Xunit

Namespace ObviTraTests

    ''' <summary>
    ''' The HRM module's work that needs no window: WPF does not run under Mono, so a window is made without its
    ''' constructor (the PresentationFramework stand-in names its control types) and its methods are called as its
    ''' handlers call them; the database is SQLite over ODBC.
    ''' </summary>
    Public Class ObviTraTests

        Private Shared Function Db(ParamArray sql() As String) As BRANODEX.DataBase
            Dim d As New BRANODEX.DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "obvitra-" & Guid.NewGuid().ToString("N") & ".db"))
            For Each s As String In sql
                d.ExecSQL(s)
                If d.DbError() Then Throw New InvalidOperationException(d.GetErrorMessages())
            Next
            Return d
        End Function

        Private Shared Function Soort(naam As String) As Type
            Return GetType(clsFuncties).Assembly.GetType("ObviTra." & naam)
        End Function

        Private Shared Function Start(methode As String, naam As String) As Object
            Return Soort("App").GetMethod(methode).Invoke(Nothing, {naam})
        End Function

        Private Shared Function Venster(naam As String, ParamArray velden() As Object) As Object
            Dim soort As Type = ObviTraTests.Soort(naam)
            Dim w As Object = FormatterServices.GetUninitializedObject(soort)
            For i As Integer = 0 To velden.Length - 1 Step 2
                soort.GetField(CStr(velden(i)), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).SetValue(w, velden(i + 1))
            Next
            Return w
        End Function

        Private Shared Function Roep(w As Object, methode As String, ParamArray args() As Object) As Object
            Return w.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, args)
        End Function

        Private Shared Function Element(naam As String, veld As String) As Object
            Return FormatterServices.GetUninitializedObject(Soort(naam).GetField(veld, BindingFlags.NonPublic Or BindingFlags.Instance).FieldType)
        End Function

        ' The planning table of the leave jobs, with the date table that gives every date the year 2024.
        Private Shared Function PlanDb(ParamArray sql() As String) As BRANODEX.DataBase
            Dim d = Db({"CREATE TABLE tblUrenPlanningPerDag (IDUrenPerDag INTEGER PRIMARY KEY AUTOINCREMENT, Jaar INT, Week INT, Werkcode TEXT, PersoonID INT, Omschrijving TEXT, RelatieID INT" &
                        String.Concat(Enumerable.Range(1, 7).Select(Function(i) ", Plan" & i & " NUMERIC DEFAULT 0")) & ")",
                        "CREATE TABLE DatumTabel13 (Jaar INT, Week INT, Van TEXT, TM TEXT)", "INSERT INTO DatumTabel13 VALUES (2024, 24, '0', '9')"}.Concat(sql).ToArray())
            Dossier.DossierVenster.KenTabel(d, "tblUrenPlanningPerDag", "IDUrenPerDag:int Jaar:int Week:int PersoonID:int RelatieID:int Werkcode:varchar Omschrijving:varchar".Split(" "c).Concat(Enumerable.Range(1, 7).Select(Function(i) "Plan" & i & ":double")).ToArray())
            Return d
        End Function

        Private Shared Function Waarden(d As BRANODEX.DataBase, sql As String) As String()
            Dim dt As New DataTable
            d.GetData(sql, dt)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
        End Function

        <Fact>
        Public Sub StartNaamOpentHetVensterMetHetRechtVanModuleService()
            For Each regel As String In {"frmPersoneelsKaart|PersonnelCardWindow|Flame_Personeelskaart", "frmVerlof|PersonnelCardWindow|Flame_Personeelskaart",
                                         "frmPersoneelsLijst|PersoneelsLijst|Flame_Personeelskaart", "frmToDo|ImportantDatesWindow|Flame_MijnTaken",
                                         "frmGebruikers|UserAccountsWindow|Flame_Gebruikersbeheer"}
                Dim deel() As String = regel.Split("|"c)
                Assert.Equal(Soort(deel(1)), Start("StartVenster", deel(0)))
                Assert.Equal(deel(2), Start("StartRecht", deel(0)).ToString)
            Next
            Assert.Null(Start("StartVenster", "frmOnbekend"))
        End Sub

        <Fact>
        Public Sub PersoneelskaartToetstBsnEnOverlappendeContractperiodes()
            Dim w As Object = Venster("PersonnelCardWindow")
            Assert.True(CBool(Roep(w, "CheckSofinummer", "111 222 333", "")))
            Assert.False(CBool(Roep(w, "CheckSofinummer", "123456789", "")))
            Assert.False(CBool(Roep(w, "CheckSofinummer", "12345678", "")))
            Assert.True(CBool(Roep(w, "CheckSofinummer", "BE12345678958", "")))
            Dim contracten As New DataTable
            contracten.Columns.Add("BeginDatum", GetType(Date)) : contracten.Columns.Add("EindDatum", GetType(Date))
            contracten.Rows.Add(#1/1/2023#, #12/31/2023#)
            Assert.True(CBool(Roep(w, "CheckOverlap_EindDatums", #6/1/2023#, contracten)))
            Assert.False(CBool(Roep(w, "CheckOverlap_EindDatums", #1/1/2024#, contracten)))
            contracten.Rows.Add(#1/1/2024#, DBNull.Value)
            Assert.True(CBool(Roep(w, "CheckOverlap_BeginDatums", #3/1/2024#, contracten)))
            Assert.False(CBool(Roep(w, "CheckOverlap_BeginDatums", #12/1/2023#, contracten)))
        End Sub

        <Fact>
        Public Sub PersoneelskaartToetstKorteOfFouteBsnEnSlaatVerwijderdeEnOnvolledigePeriodesOver()
            Dim w As Object = Venster("PersonnelCardWindow")
            Assert.False(CBool(Roep(w, "CheckSofinummer", "5", "")))
            Assert.False(CBool(Roep(w, "CheckSofinummer", "BE1234567A958", "")))
            ' 1234567E1 reads as 12345670 (an exponent), whose check value is 05: a letter still makes it no number.
            Assert.False(CBool(Roep(w, "CheckSofinummer", "BE1234567E105", "")))
            Dim contracten As New DataTable
            contracten.Columns.Add("BeginDatum", GetType(Date)) : contracten.Columns.Add("EindDatum", GetType(Date))
            contracten.Rows.Add(#1/1/2023#, DBNull.Value)
            contracten.AcceptChanges()
            contracten.Rows(0).Delete()
            contracten.Rows.Add(DBNull.Value, #12/31/2024#)
            Assert.True(CBool(Roep(w, "CheckOverlap_EindDatums", #6/1/2024#, contracten)))
            Assert.False(CBool(Roep(w, "CheckOverlap_BeginDatums", #6/1/2024#, contracten)))
        End Sub

        <Fact>
        Public Sub PersoneelslijstGeeftDeAangevinktenEnHunKinderenAanMailMerge()
            Dim personeel As New DataTable
            For Each k As String In {"PersoonID", "Aangevinkt", "NaamPersoneel", "Aanhef", "PersoneelPostadres", "PersoneelPostadresPostcode", "PersoneelPostadresPlaats"}
                personeel.Columns.Add(k)
            Next
            personeel.Rows.Add("1", "True", "Jansen, Piet", "Beste Piet", "Dorpsstraat 1", "1234 AB", "Ede")
            personeel.Rows.Add("2", "False", "Vries, An", "Beste An", "Laan 2", "4321 BA", "Epe")
            Dim kinderen As New DataTable
            kinderen.Columns.Add("PersoonID", GetType(Integer)) : kinderen.Columns.Add("RoepnaamKind")
            kinderen.Rows.Add(1, "Kim") : kinderen.Rows.Add(2, "Tim")

            Dim lijst As DataTable = clsFuncties.GeselecteerdPersoneel(personeel)
            Dim kids As DataTable = clsFuncties.KinderenVanSelectie(kinderen, personeel)
            Dim bestand As String = Path.GetTempFileName()
            clsFuncties.SchrijfMailMergeBron(lijst, bestand)

            Assert.False(lijst.Columns.Contains("Aangevinkt"))
            Assert.Equal({"PersoonID,NaamPersoneel,Aanhef,PersoneelPostadres,PersoneelPostadresPostcode,PersoneelPostadresPlaats",
                          "1,""Jansen, Piet"",Beste Piet,Dorpsstraat 1,1234 AB,Ede"}, System.IO.File.ReadAllLines(bestand))
            Assert.Equal("Kim|Jansen, Piet|Ede", String.Join("|", kids.Rows.Cast(Of DataRow).Select(Function(r) r("RoepnaamKind") & "|" & r("NaamPersoneel") & "|" & r("PersoneelPostadresPlaats"))))
        End Sub

        <Fact>
        Public Sub VerlofkaartTeltOpgenomenUrenPerPersoonEnVerlofcode()
            Dim d = Db("CREATE TABLE tblDagregistraties (PersoonId INT, Datum TEXT, WerkcodeID TEXT, Aantal NUMERIC)",
                       "INSERT INTO tblDagregistraties VALUES (5, '15-6-2024', 'VAK', 8), (5, '16-6-2024', 'VAK', NULL), (5, '17-6-2024', 'ZK', 4), (6, '15-6-2024', 'VAK', 3)")
            Soort("App").GetProperty("pub_sDatumSyntax").SetValue(Nothing, "DD-MM-YYYY")
            Dim kaart = CType(FormatterServices.GetUninitializedObject(GetType(clsVerlofKaartExcel)), clsVerlofKaartExcel)
            Assert.Equal(8.0, kaart.BerekenOpgenomenUren(d, "2024", "VAK", 5))
            Assert.Equal(4.0, kaart.BerekenOpgenomenUren(d, "2024", "ZK", 5))
            Assert.Equal(0.0, kaart.BerekenOpgenomenUren(d, "2024", "ZK", 6))
        End Sub

        <Theory>
        <InlineData("rptVerlofOverzicht", "dsVerlofUrenStaat_tblVerlofUrenPerDag", "PersoneelsID|VerlofType|Dag01|Dag31")>
        <InlineData("rptVerlofOverzichtPerWeek", "dsVerlofUrenStaat_tblVerlofPerWeek", "Week|Omschrijving|UrenMa|OpgenomenVV")>
        <InlineData("rptVerlofJaarOverzicht", "dsVerlofUrenStaat_tblVerlofPerJaar", "NaamPersoneel|RechtVV|OpgenomenZV")>
        <InlineData("rptWagenparkEnkelvoudigVoertuigOverzicht", "dsWagenParkbeheer_tblWagenPark", "Kenteken|BrutoCatalogusprijs|BerijderNaam")>
        <InlineData("rptWagenparkJaarOverzicht", "dsWagenParkbeheer_tblWagenPark", "BerijderNaam|AantalDagenPeriode|BijtellingsBedragBerijder")>
        <InlineData("rptWagenparkJaarOverzichtBTW", "dsWagenParkbeheer_tblWagenPark", "BerijderNaam|BTWBijtellingsBedragOverPrivegebruik")>
        Public Sub RapportToontDeRijenEnDeSelectie(rapport As String, gegevens As String, kolommen As String)
            Dim dt As New DataTable
            For Each k As String In kolommen.Split("|"c)
                dt.Columns.Add(k)
            Next
            dt.Rows.Add(dt.Columns.Cast(Of DataColumn).Select(Function(c) "w-" & c.ColumnName).ToArray())
            Dim bestand As String = Path.GetTempFileName()
            Using bron As Stream = GetType(clsFuncties).Assembly.GetManifestResourceStream("ObviTra." & rapport & ".rdlc"), doel As FileStream = System.IO.File.Create(bestand)
                bron.CopyTo(doel)
            End Using
            ' The data source and the four parameters as clsFuncties.GenereerLocaalRapport hands them over.
            Dim report As New LocalReport With {.ReportPath = bestand}
            report.DataSources.Add(New ReportDataSource(gegevens, dt))
            report.SetParameters({New ReportParameter("Titel", "Overzicht", False), New ReportParameter("Aanmaakdatum", "01-02-2024", False),
                                  New ReportParameter("UserID", "JdV", False), New ReportParameter("CriteriaString", "- jaar 2024", False)})

            Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
            For Each k As String In kolommen.Split("|"c)
                Assert.Contains("w-" & k, tekst)
            Next
            Assert.Contains("CriteriaString: - jaar 2024", tekst)
            Assert.Contains("UserID: JdV", tekst)
        End Sub

        <Fact>
        Public Sub LeaseautoBijtellingEnBtwPrivegebruikGaanPerDagVanDePeriode()
            Dim w As Object = Venster("CompanyCarWindow")
            Assert.Equal(366, CInt(Roep(w, "BerekenDagenInPeriode", #1/1/2024#, #12/31/2024#)))
            Assert.Equal(12.0, CDbl(Roep(w, "BerekenMaandenInPeriode", #1/1/2024#, #12/31/2024#)))
            Assert.Equal(6.0, CDbl(Roep(w, "BerekenMaandenInPeriode", #1/1/2024#, #6/30/2024#)))
            Assert.Equal(8824.11D, CDec(Roep(w, "GetBijtellingsbedrag", 22D, 40000D, 366)))
            Assert.Equal(538.52D, CDec(Roep(w, "GetPeriodebedragBTWgebruik", 2.7D, 40000D, 182)))
        End Sub

        <Fact>
        Public Sub NieuwePeriodeNaHetVerwijderenVanEenOpgeslagenPeriodeKrijgtHetVolgendeNummer()
            Dim voertuigen As New DataTable
            voertuigen.Columns.Add("ID", GetType(Integer)) : voertuigen.Columns.Add("LeaseJN", GetType(Boolean)) : voertuigen.Columns.Add("EinddatumEigendom", GetType(Date))
            voertuigen.Rows.Add(7, False)
            Dim periodes As New DataTable
            For Each k In ("ID TempID VoertuigID Periode BeginDatum EindDatum AantalDagenPeriode AantalMaandenPeriode LeasePeriodeJN BijtellingJN KilometerregistratieJN Onderhoudskosten " &
                           "Brandstofkosten PersoonID Bijtellingspercentage BTWPercentageOverPrivegebruik BedragHouderschapsbelasting EigenBijdrageBerijder").Split(" "c)
                periodes.Columns.Add(k)
            Next
            periodes.Rows.Add(1, "-", 7, 1, #1/1/2023#, #12/31/2023#)
            periodes.Rows.Add(2, "-", 7, 2, #1/1/2024#, #12/31/2024#)
            periodes.AcceptChanges()
            periodes.Rows(1).Delete()
            Dim w As Object = Venster("CompanyCarWindow", "PMdtgegevens", voertuigen, "PMdtPeriodegegevens", periodes, "_vehicleId", "7", "PMmisc", New BRANODEX.Miscelaneous())

            Roep(w, "grdNieuwePeriode_MouseLeftButtonUp", Nothing, Nothing)

            Assert.Equal({"2"}, periodes.Select("ID = '0'").Select(Function(r) r("Periode").ToString()).ToArray())
        End Sub

        <Fact>
        Public Sub ToewijzingVanBedrijfsmiddelWordtGecontroleerdEnGefilterd()
            Dim d = Db("CREATE TABLE tblPersoneelEigenBedrijfseigendommenToewijzingen (ID INTEGER PRIMARY KEY AUTOINCREMENT, PersoonID INT, EigendomID INT, EigenBijdragePeriode TEXT, EigenBijdrageBedrag NUMERIC, Uitleendatum DATETIME, GeplandeInleverdatum DATETIME, WerkelijkeInleverdatum DATETIME, Omschrijving TEXT)",
                       "INSERT INTO tblPersoneelEigenBedrijfseigendommenToewijzingen (PersoonID, EigendomID, Uitleendatum, WerkelijkeInleverdatum) VALUES (7, 3, '2024-01-01 00:00:00', '2024-02-01 00:00:00')")
            Dim w As Object = Venster("AssetAssignmentWindow", "PMdb", d)
            Roep(w, "LaadToewijzingen")
            Dim dt As DataTable = CType(w.GetType().GetField("PMdtToewijzingen", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w), DataTable)
            Dim nieuw As DataRow = dt.NewRow()
            nieuw("PersoonID") = 7 : nieuw("EigendomID") = 4
            dt.Rows.Add(nieuw)
            Assert.Equal("Vul de uitleendatum in.", Roep(w, "ControleerToewijzing", nieuw))
            nieuw("Uitleendatum") = #3/1/2024# : nieuw("GeplandeInleverdatum") = #2/1/2024#
            Assert.Equal("De inleverdatum ligt vóór de uitleendatum.", Roep(w, "ControleerToewijzing", nieuw))
            nieuw("GeplandeInleverdatum") = #4/1/2024#
            Assert.Equal("", Roep(w, "ControleerToewijzing", nieuw))
            dt.DefaultView.RowFilter = CStr(Roep(w, "Filter", 7, True, #3/15/2024#))
            Assert.Equal({"4"}, dt.DefaultView.Cast(Of DataRowView).Select(Function(r) r("EigendomID").ToString).ToArray())
        End Sub

        <Fact>
        Public Sub GebruikersbeheerOpentHetHrmDeelAlleenMetLicentieEnToetstHetEmailadres()
            Dim w As Object = Venster("UserAccountsWindow", "pub_bHRMLicentieAanwezig", True)
            Roep(w, "CheckHRMLicentie")
            Assert.False(CBool(w.GetType().GetField("pub_bHRMLicentieAanwezig", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)))
            Assert.True(CBool(Roep(w, "IsValidEmail", "p@x.nl")))
            Assert.False(CBool(Roep(w, "IsValidEmail", "p@")))
        End Sub

        <Fact>
        Public Sub GebruikersbeheerSlaatHetGewijzigdeWachtwoordVersleuteldOp()
            Dim kolommen() As String = "PersoneelsID Inlognaam NaamPersoneel DatumUitDienst Computer Password EmailZakelijk PmOnlineUserId EntiteitID".Split(" "c)
            Dim d = Db("CREATE TABLE tblPersoneelEigen (PersoonID INT, " & String.Join(" TEXT, ", kolommen) & " TEXT)",
                       "INSERT INTO tblPersoneelEigen (PersoonID, PersoneelsID, Password) VALUES (7, 'JDV', 'x'), (8, 'PV', 'y')")
            Dossier.DossierVenster.KenTabel(d, "tblPersoneelEigen", kolommen.Select(Function(k) k & ":varchar").Concat({"PersoonID:int"}).ToArray())
            Dim gebruikers As New DataTable
            For Each k As String In "PersoonID PersoneelsID Inlognaam NaamPersoneel DatumUitDienst Computer Password Email PmOnlineUserId EntiteitID".Split(" "c)
                gebruikers.Columns.Add(k)
            Next
            gebruikers.Rows.Add(7, "JDV ", "jdv", "Jansen", DBNull.Value, DBNull.Value, "x")
            gebruikers.Rows.Add(8, "PV", "pv", "Vries", DBNull.Value, DBNull.Value, "y")
            gebruikers.AcceptChanges()
            gebruikers.Rows(0)("Password") = "Geheim!1"

            ' The save reports its errors, so it gets the buttons it disables afterwards, and no dossier (no settings).
            Dim knoppen() As Object = {"_cmdOpslaan", "_cmdOpslaanEnSluiten", "_cmdHerstellen", "_cmdAnnuleren"}.SelectMany(Function(k) {k, Element("UserAccountsWindow", k)}).ToArray()
            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            Try
                Roep(Venster("UserAccountsWindow", {"PMdb", d, "PMdtGebruikers", gebruikers, "pub_bHRMLicentieAanwezig", True}.Concat(knoppen).ToArray()), "cmdOpslaan_Click", Nothing, Nothing)
            Finally
                BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            End Try

            Dim wachtwoorden() As String = Waarden(d, "SELECT Password FROM tblPersoneelEigen ORDER BY PersoonID")
            Assert.NotEqual("Geheim!1", wachtwoorden(0))
            Assert.Equal("Geheim!1", BRANODEX.Security.Cryptography.EncryptionService.DecryptString(wachtwoorden(0)))
            Assert.Equal("y", wachtwoorden(1))
            Assert.Equal({"JDV", "PV"}, Waarden(d, "SELECT PersoneelsID FROM tblPersoneelEigen ORDER BY PersoonID"))
            Assert.Null(gebruikers.GetChanges())
        End Sub

        <Fact>
        Public Sub OnderhoudHernoemtDossiermappenNaarPersoneelsIdEnPastPadenAan()
            Dim root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dossier" & Guid.NewGuid().ToString("N"))).FullName
            Directory.CreateDirectory(Path.Combine(root, "12 - oud"))
            Directory.CreateDirectory(Path.Combine(root, "Overig"))
            Dim d = Db("CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsID TEXT, PadPDFpaspoort TEXT, PadPDFidentiteitsbewijs TEXT)",
                       "INSERT INTO tblPersoneelEigen VALUES (12, 'P012', '\12 - oud\pas.pdf', '')",
                       "CREATE TABLE tblDocsPersoneel (DossierVan INT, BestandsPad TEXT)", "INSERT INTO tblDocsPersoneel VALUES (12, '\12 - oud\Contracten')")

            CType(FormatterServices.GetUninitializedObject(GetType(clsOnderhoud)), clsOnderhoud).MaakJuisteMapNamenEnBestandsPadenInDossier(d, root)

            Assert.Equal({"12 - P012", "Overig"}, Directory.GetDirectories(root).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
            Assert.Equal({"\12 - P012\Contracten"}, Waarden(d, "SELECT BestandsPad FROM tblDocsPersoneel"))
            Assert.Equal({"\12 - P012\pas.pdf"}, Waarden(d, "SELECT PadPDFpaspoort FROM tblPersoneelEigen"))
        End Sub

        <Fact>
        Public Sub IdBewijzenGaanNaarHunMapEnEenOntbrekendBestandHoudtZijnPad()
            Dim root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dossier" & Guid.NewGuid().ToString("N"))).FullName
            File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(root, "12 - P012")).FullName, "pas.pdf"), "")
            Dim d = Db("CREATE TABLE tblPersoneelEigen (PersoonID INT, PadPDFpaspoort TEXT, PadPDFidentiteitsbewijs TEXT, PadPDFrijbewijs TEXT)",
                       "INSERT INTO tblPersoneelEigen VALUES (12, '\12 - P012\pas.pdf', '\12 - P012\id.pdf', NULL)")
            Dim id As Object = Element("PersonnelCardWindow", "_txtPersoonID")
            id.Text = "12"

            Roep(Venster("PersonnelCardWindow", "pub_sPersDos", root, "_txtPersoonID", id, "sPersoneelsID", "P012", "SecondDatabase", d, "_database", d), "ActualiserenPDF_v804")

            Assert.Equal({"\12 - P012\ID-Bescheiden in PDF\pas.pdf|\12 - P012\id.pdf"}, Waarden(d, "SELECT PadPDFpaspoort || '|' || PadPDFidentiteitsbewijs FROM tblPersoneelEigen"))
        End Sub

        <Fact>
        Public Sub OnderhoudHersteltHetPadVanEenDocumentInEenAndersGenoemdeMap()
            Dim d = Db("CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsID TEXT, PadPDFpaspoort TEXT, PadPDFidentiteitsbewijs TEXT)",
                       "INSERT INTO tblPersoneelEigen VALUES (12, 'P012', '', '')",
                       "CREATE TABLE tblDocsPersoneel (DossierVan INT, BestandsPad TEXT, BestandsNaam TEXT)", "INSERT INTO tblDocsPersoneel VALUES (12, '\12 - oud\Contracten', 'a.pdf')")

            CType(FormatterServices.GetUninitializedObject(GetType(clsOnderhoud)), clsOnderhoud).Repareerbestandsregistraties(d, Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dossier" & Guid.NewGuid().ToString("N"))).FullName)

            Assert.Equal({"\12 - P012\Contracten"}, Waarden(d, "SELECT BestandsPad FROM tblDocsPersoneel"))
        End Sub

        <Fact>
        Public Sub VerlofaanvraagTeltDeUrenBijDePlanningOfMaaktEenWeekregel()
            Dim d = PlanDb("INSERT INTO tblUrenPlanningPerDag (Jaar, Week, Werkcode, PersoonID, Plan1) VALUES (2024, 24, 'VAK', 5, 4)")
            Dim tekst As Object = Element("LeaveRequestWindow", "_txtOmschrijving")
            tekst.Text = "Zomer"
            Dim dagen As New DataTable
            dagen.Columns.Add("Dag") : dagen.Columns.Add("Datum", GetType(Date)) : dagen.Columns.Add("Week", GetType(Integer)) : dagen.Columns.Add("UrenAanvraag", GetType(Double))
            dagen.Rows.Add("Maandag", #6/10/2024#, 24, 3.5) : dagen.Rows.Add("Dinsdag", #6/18/2024#, 25, 8)

            Roep(Venster("LeaveRequestWindow", "_database", d, "PMFuncties", New BRANODEX.Functies, "pub_iPersoonID", 5, "_txtOmschrijving", tekst), "PlanningWegschrijven", "VAK", dagen)

            Assert.Equal({"2024|24|VAK|7.5|0|Zomer", "2024|25|VAK|0|8|Zomer"}, Waarden(d, "SELECT Jaar || '|' || Week || '|' || Werkcode || '|' || Plan1 || '|' || Plan2 || '|' || Omschrijving FROM tblUrenPlanningPerDag ORDER BY Week"))
        End Sub

        <Fact>
        Public Sub ZiekteverlofPlantDeUrenEnVerlaagtDeAndereWerkcodeTotHetContract()
            Dim d = PlanDb("INSERT INTO tblUrenPlanningPerDag (Jaar, Week, Werkcode, PersoonID, Plan1) VALUES (2024, 24, 'VAK', 5, 8)",
                           "CREATE TABLE tblPersoneelEigenVerlofAanvragen (AanvraagID INT, PersoonID INT, Omschrijving TEXT)", "CREATE TABLE tblPersoneelEigenVerlofAanvragenDatums (GekoppeldeAanvraagID INT, DatumVerlof TEXT)")
            Dim tekst As Object = Element("SickLeavePlanningWindow", "_txtOmschrijving")
            tekst.Text = "Griep"
            Dim dagen As New DataTable
            dagen.Columns.Add("Dag") : dagen.Columns.Add("Datum", GetType(Date)) : dagen.Columns.Add("Week", GetType(Integer))
            dagen.Columns.Add("UrenZiekGepland", GetType(Double)) : dagen.Columns.Add("ContracturenDag", GetType(Double))
            dagen.Rows.Add("Maandag", #6/10/2024#, 24, 5, 8)

            ' Without settings the date syntax of the request lookup falls back to month first.
            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            Try
                Roep(Venster("SickLeavePlanningWindow", "_mainDb", d, "PMFuncties", New BRANODEX.Functies, "pub_iPersoonID", 5, "_txtOmschrijving", tekst), "PlanningZVWegschrijven", "ZK", dagen)
            Finally
                BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            End Try

            Assert.Equal({"VAK|3|", "ZK|5|Griep"}, Waarden(d, "SELECT Werkcode || '|' || Plan1 || '|' || IFNULL(Omschrijving, '') FROM tblUrenPlanningPerDag ORDER BY Werkcode"))
        End Sub

        <Fact>
        Public Sub VerlofAfboekenTeltPerKwartierEnBevestigtAlleenBijUren()
            Dim regels As New DataTable
            regels.Columns.Add("VirtualID") : regels.Columns.Add("UrenBoeken")
            regels.Rows.Add(1, Format(7.5, "0.00")) : regels.Rows.Add(2, Format(0.25, "0.00"))
            Dim knop As Object = Element("LeaveBookingWindow", "_cmdBevestigen")
            Dim w As Object = Venster("LeaveBookingWindow", "virtualPMdtJaar", regels, "_cmdBevestigen", knop)

            Roep(w, "TimeUP", regels, 1, 2024) : Roep(w, "TimeDOWN", regels, 2, 2024) : Roep(w, "CountUren")
            Assert.Equal({Format(7.75, "0.00"), Format(0.0, "0.00")}, regels.Rows.Cast(Of DataRow).Select(Function(r) r("UrenBoeken").ToString).ToArray())
            Assert.True(CBool(knop.IsEnabled))
            regels.Rows(0)("UrenBoeken") = "0" : Roep(w, "CountUren")
            Assert.False(CBool(knop.IsEnabled))
        End Sub

        <Fact>
        Public Sub VerlofAfboekenGaatNietOnderNulEnBevestigtNietBijOnleesbareUren()
            Dim regels As New DataTable
            regels.Columns.Add("VirtualID") : regels.Columns.Add("UrenBoeken")
            regels.Rows.Add(1, Format(8, "0.00")) : regels.Rows.Add(2, Format(0, "0.00"))
            Dim knop As Object = Element("LeaveBookingWindow", "_cmdBevestigen")
            Dim w As Object = Venster("LeaveBookingWindow", "virtualPMdtJaar", regels, "_cmdBevestigen", knop)

            Roep(w, "TimeDOWN", regels, 2, 2024) : Roep(w, "CountUren")
            Assert.Equal(Format(0, "0.00"), regels.Rows(1)("UrenBoeken").ToString)
            Assert.True(CBool(knop.IsEnabled))
            regels.Rows(1)("UrenBoeken") = "acht" : Roep(w, "CountUren")
            Assert.False(CBool(knop.IsEnabled))
        End Sub

        <Theory>
        <InlineData("LoanDetailsWindow")>
        <InlineData("VerzekeringDetailsForm")>
        Public Sub LeningEnVerzekeringTonenDeResterendeLooptijdVanafVandaag(naam As String)
            Dim begin As Object = Element(naam, "_dpIngangsdatum"), eind As Object = Element(naam, "_dpEinddatum")
            Dim looptijd As Object = Element(naam, "_txtLooptijd"), rest As Object = Element(naam, "_txtResterendeLooptijd")
            looptijd.Text = "24" : eind.SelectedDate = Date.Today.AddYears(2)
            Dim w As Object = Venster(naam, "_dpIngangsdatum", begin, "_dpEinddatum", eind, "_txtLooptijd", looptijd, "_txtResterendeLooptijd", rest)
            Dim uitkomst As New List(Of String)
            For Each ingang As Date In {Date.Today.AddMonths(-6), Date.Today.AddMonths(-30), Date.Today.AddDays(1)}
                begin.SelectedDate = ingang
                Roep(w, "BerekenResterendeLooptijd")
                uitkomst.Add(rest.Text)
            Next
            Assert.Equal({"18", "0", "0"}, uitkomst)
        End Sub

        <Fact>
        Public Sub VerlofrechtNeemtDeUrenVanVorigJaarOverEnRekentDagenVanAchtUur()
            Dim d = Db("CREATE TABLE tblPersoneelEigenVerlofRegelingen (VerlofID INTEGER PRIMARY KEY AUTOINCREMENT, PersoonID INT, Jaar TEXT, Opmerkingen TEXT" &
                       String.Concat({"VakV", "ADV", "StudieV"}.Select(Function(k) ", AantalUren" & k & " NUMERIC, AantalDagen" & k & " NUMERIC")) & ")",
                       "INSERT INTO tblPersoneelEigenVerlofRegelingen (PersoonID, Jaar, AantalUrenVakV, AantalUrenADV, AantalUrenStudieV, Opmerkingen) VALUES (4, '2023', 30, 36, 8, 'oud')")
            Dossier.DossierVenster.KenTabel(d, "tblPersoneelEigenVerlofRegelingen", {"VerlofID:int", "PersoonID:int", "Jaar:int", "Opmerkingen:varchar"}.Concat({"VakV", "ADV", "StudieV"}.SelectMany(Function(k) {"AantalUren" & k & ":double", "AantalDagen" & k & ":double"})).ToArray())
            Dim w As Object = Venster("VerlofRechtWindow", "PMdb", d, "PMdb2", d, "pub_iGekozenMedewerker", 4)

            For Each persoon As Integer In {4, 5}
                w.GetType().GetMethod("MaakNieuwePeriodePersoneelslid").Invoke(w, {persoon, 2024})
            Next
            Roep(w, "SchrijfVerlofRecht", 2023, 40.0, 36.0, 4.0, "nieuw")

            Assert.Equal({"4|2023|40|5|36|4.5|4|0.5|nieuw", "4|2024|30|3.75|36|4.5|8|1|", "5|2024|0|0|0|0|0|0|"}, Waarden(d, "SELECT PersoonID || '|' || Jaar || '|' || AantalUrenVakV || '|' || AantalDagenVakV || '|' || AantalUrenADV || '|' || AantalDagenADV || '|' || AantalUrenStudieV || '|' || AantalDagenStudieV || '|' || IFNULL(Opmerkingen, '') FROM tblPersoneelEigenVerlofRegelingen ORDER BY PersoonID, Jaar"))
        End Sub

        ''' <summary>The personnel card as the program opens it: "Naam bijwerken" builds the name from its parts, with the
        ''' birth name of a married person; without surname or birth name the name stays as it was.</summary>
        <Fact>
        Public Sub NaamBijwerkenBouwtDeNaamUitDeNaamvelden()
            Dim app As Type = Assembly.Load("ObviTra").GetType("ObviTra.App", True)
            app.GetProperty("sStartTAB").SetValue(Nothing, "")
            Assert.Null(Startvensters.StartvenstersTests.Maak("ObviTra", "ObviTra.App", "ObviTra.PersonnelCardWindow", New String() {},
                Sub(w)
                    Dim uitkomst As New List(Of String)
                    w.FindName("cmbBurgelijkeStaat").Items.Add("Gehuwd") : w.FindName("cmbBurgelijkeStaat").SelectedIndex = 0
                    For Each velden As String In {"Jan|VAN DER|Berg||", "Jan|VAN DER|Berg|Vries|de", "Piet||||"}
                        Dim deel() As String = velden.Split("|"c)
                        w.FindName("txtRoepnaam").Text = deel(0) : w.FindName("txtTussenvoegsels").Text = deel(1) : w.FindName("txtAchternaam").Text = deel(2)
                        w.FindName("txtGeboorteNaam").Text = deel(3) : w.FindName("txtTussenvoegselsGeboortenaam").Text = deel(4)
                        Roep(w, "cmdNaamBijwerken_Click", Nothing, Nothing)
                        uitkomst.Add(w.FindName("txtNaamPersoneel").Text & "|" & w.FindName("frmHeader").SubTitle)
                    Next
                    Assert.Equal({"Jan van der Berg|Jan van der Berg", "Jan van der Berg-de Vries|Jan van der Berg-de Vries", "Jan van der Berg-de Vries|Jan van der Berg-de Vries"}, uitkomst)
                End Sub, Startvensters.StartvenstersTests.ObviTraTabellen))
        End Sub

        ''' <summary>
        ''' The leave request as the personnel card opens it (the program's application first): its twelve month calendars are
        ''' filled and two working days are requested by a person with 8 contract hours a day. WPF's part, which the stand-in
        ''' leaves out, is done by hand: the calendar panels and contract boxes that the view names are joined as the view
        ''' nests them, and the boxes bound to their columns as the view binds them.
        ''' </summary>
        <Fact>
        Public Sub VerlofaanvraagVultTwaalfMaandenEnVraagtDeContracturenVanTweeDagen()
            Dim cultuur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-NL")
            Dim uren As String = String.Join(", ", {"Ma", "Di", "Wo", "Do", "Vr", "Za", "Zo"}.SelectMany(Function(d) {d & "Even", d & "Oneven"}))
            Dim veld = Function(w As Object, naam As String) w.GetType().GetField(naam, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
            Try
                Assert.Null(Startvensters.StartvenstersTests.Maak("ObviTra", "ObviTra.App", "ObviTra.LeaveRequestWindow", New String() {},
                    Sub(w)
                        w.pub_iPersoonID = 5
                        For m As Integer = 1 To 12
                            Dim grd As Object = w.FindName("grd" & m.ToString("00")), wrap As Object = w.FindName("wrap" & m.ToString("00"))
                            w.FindName("grdMaanden").Children.Add(grd) : grd.Children.Add(wrap)
                            For d As Integer = 1 To 42
                                wrap.Children.Add(w.FindName("chkMa" & m.ToString("00") & d))
                            Next
                        Next
                        For Each kolom As String In uren.Split({", "}, StringSplitOptions.None)
                            Dim txt As Object = w.FindName("txt" & kolom)
                            w.FindName("grdContractUren").Children.Add(txt)
                            txt.SetBinding(txt.GetType().GetField("TextProperty").GetValue(Nothing), kolom)
                        Next

                        Roep(w, "VulMaandKalendersDefault")
                        For Each m As String In {"02", "12"}
                            Roep(w, "VirtualPMdt_RegelErbij", CType(w.FindName("wrap" & m).Children, IEnumerable).Cast(Of Object).First(
                                 Function(c) c.IsEnabled AndAlso CDate(c.Tag).DayOfWeek <> DayOfWeek.Saturday AndAlso CDate(c.Tag).DayOfWeek <> DayOfWeek.Sunday))
                        Next

                        Assert.Equal(Date.Today.AddMonths(11).Year, veld(w, "pub_iJaar2"))
                        Assert.Equal(16.0, veld(w, "pub_iAanvraagUrenJaar1") + veld(w, "pub_iAanvraagUrenJaar2"))
                    End Sub,
                    "CREATE TABLE Systeem (ID INTEGER, VakantieCode TEXT, ATVCode TEXT, BijzonderCode TEXT, StudieCode TEXT, ZiekteCode TEXT); INSERT INTO Systeem (ID) VALUES (1)",
                    "CREATE TABLE DatumTabel13 (Jaar INT, Week INT, Van TEXT, TM TEXT); INSERT INTO DatumTabel13 VALUES (2024, 24, '0', '9')",
                    "CREATE TABLE tblPersoneelEigenFuncties (PersoonID INT, BeginDatum TEXT, EindDatum TEXT, " & uren.Replace(",", " NUMERIC,") & " NUMERIC)",
                    "INSERT INTO tblPersoneelEigenFuncties VALUES (5, '0', NULL, 8, 8, 8, 8, 8, 8, 8, 8, 8, 8, 0, 0, 0, 0)",
                    "CREATE TABLE vwPlanningPerDagDatum (PersoonID INT, Ma TEXT, Di TEXT, Wo TEXT, Do TEXT, Vr TEXT, Za TEXT, Zo TEXT, Plan1 NUMERIC, Plan2 NUMERIC, Plan3 NUMERIC, Plan4 NUMERIC, Plan5 NUMERIC, Plan6 NUMERIC, Plan7 NUMERIC)"))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = cultuur
            End Try
        End Sub

        ''' <summary>Contracts, trainings and functions deleted one after another before a single save are all removed.</summary>
        <Fact>
        Public Sub PersoneelskaartVerwijdertElkeVerwijderdeRegelBijHetOpslaan()
            Dim tabellen() As String = {"tblPersoneelEigenContracten", "tblPersoneelEigenOpleidingen", "tblPersoneelEigenFuncties"}
            Dim d = Db(tabellen.SelectMany(Function(t) {"CREATE TABLE " & t & " (ID INT)", "INSERT INTO " & t & " VALUES (1), (2), (3)"}).ToArray())
            ' The delete buttons keep the ID of the row they removed last.
            Dim velden As New List(Of Object) From {"_database", d, "PMmisc", New BRANODEX.Miscelaneous, "pub_sContractID", "2", "pub_sOpleidingsID", "2", "pub_sFunctieID", "2"}
            For Each veld As String In {"PMdtContractgegevens", "PMdtOpleidinggegevens", "PMdtFunctiegegevens"}
                Dim dt As New DataTable
                dt.Columns.Add("ID", GetType(Integer)) : dt.Columns.Add("TempID")
                dt.Rows.Add(1, "-") : dt.Rows.Add(2, "-") : dt.Rows.Add(3, "-")
                dt.AcceptChanges()
                dt.Rows(0).Delete() : dt.Rows(1).Delete()
                velden.AddRange({veld, dt})
            Next
            Dim w As Object = Venster("PersonnelCardWindow", velden.ToArray())

            For Each methode As String In {"OpslaanInDB_ContractGegevens", "OpslaanInDB_Opleidinggegevens", "OpslaanInDB_Functiegegevens"}
                Roep(w, methode)
            Next

            Assert.Equal({"3", "3", "3"}, tabellen.SelectMany(Function(t) Waarden(d, "SELECT ID FROM " & t)).ToArray())
        End Sub

        ''' <summary>A new contract that the database refuses stops the save; saved again once it is right, the contract
        ''' written before it is not written a second time.</summary>
        <Fact>
        Public Sub PersoneelskaartSchrijftEenNieuwContractNaEenMislukteOpslagNietNogmaals()
            Dim d = Db("CREATE TABLE tblPersoneelEigenContracten (ID INTEGER PRIMARY KEY AUTOINCREMENT, PersoonID INT, Opmerkingen TEXT NOT NULL)")
            Dossier.DossierVenster.KenTabel(d, "tblPersoneelEigenContracten", "ID:int", "PersoonID:int", "Opmerkingen:varchar")
            Dim contracten As New DataTable
            contracten.Columns.Add("ID", GetType(Integer)) : contracten.Columns.Add("TempID") : contracten.Columns.Add("PersoonID", GetType(Integer)) : contracten.Columns.Add("Opmerkingen")
            contracten.Rows.Add(0, "a", 5, "vast") : contracten.Rows.Add(0, "b", 5, DBNull.Value)
            Dim w As Object = Venster("PersonnelCardWindow", "_database", d, "PMmisc", New BRANODEX.Miscelaneous, "PMdtContractgegevens", contracten)

            Roep(w, "OpslaanInDB_ContractGegevens")
            contracten.Select("TempID='b'")(0)("Opmerkingen") = "tijdelijk"
            Roep(w, "OpslaanInDB_ContractGegevens")

            Assert.Equal({"tijdelijk", "vast"}, Waarden(d, "SELECT Opmerkingen FROM tblPersoneelEigenContracten ORDER BY Opmerkingen"))
        End Sub

        ''' <summary>A single stale leave year without a row of person 1, and an empty list of active staff, are read once:
        ''' neither window goes round for ever while it opens.</summary>
        <Fact>
        Public Sub VerlofjarenEnActievePersoneelslijstLopenNietEindeloosRond()
            Dim d = Db("CREATE TABLE tblPersoneelEigenVerlofRegelingen (VerlofID INTEGER PRIMARY KEY AUTOINCREMENT, PersoonID INT, Jaar INT)",
                       "INSERT INTO tblPersoneelEigenVerlofRegelingen (PersoonID, Jaar) VALUES (4, 2020)",
                       "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT, NaamPersoneel TEXT, Inlognaam TEXT, DatumUitDienst TEXT, DatumOverlijden TEXT)")
            Dim actief As Object = Element("PersonnelCardWindow", "_chkActief")
            actief.IsChecked = True
            Dim verlofrecht As Object = Venster("VerlofRechtWindow", "PMdb", d, "PMmisc", New BRANODEX.Miscelaneous, "_cmbJaar", Element("VerlofRechtWindow", "_cmbJaar"))
            Dim kaart As Object = Venster("PersonnelCardWindow", "_database", d, "PMmisc", New BRANODEX.Miscelaneous, "pub_bBeheerder", True, "pub_sToday", "2024-06-01",
                                          "_chkActief", actief, "_cmbPersoneel", Element("PersonnelCardWindow", "_cmbPersoneel"))

            Assert.True(System.Threading.Tasks.Task.Run(Sub() Roep(verlofrecht, "VulJaarLijst")).Wait(TimeSpan.FromSeconds(30)))
            Assert.True(System.Threading.Tasks.Task.Run(Sub() Roep(kaart, "VulPersoneelLijst")).Wait(TimeSpan.FromSeconds(30)))
            Assert.Equal({"2020"}, Waarden(d, "SELECT Jaar FROM tblPersoneelEigenVerlofRegelingen"))
        End Sub

        ''' <summary>Closing with unsaved edits and answering Yes (the stand-in's answer): when the save refuses them (no lender,
        ''' no insurer, an empty description) the window stays open.</summary>
        <Theory>
        <InlineData("LoanDetailsWindow", "PMdtLeninggegevens", "KredietverstrekkerID")>
        <InlineData("VerzekeringDetailsForm", "PMdtVerzekeringgegevens", "VerzekeraarID")>
        <InlineData("ResponsibilitiesWindow", "PMdtVerantwoordelijkheden", "code")>
        Public Sub NaJaBijHetSluitenBlijftHetVensterOpenAlsHetOpslaanMislukt(naam As String, veld As String, kolom As String)
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Integer)) : dt.Columns.Add(kolom) : dt.Columns.Add("omschrijving")
            dt.Rows.Add(1, DBNull.Value, "Lening")
            dt.AcceptChanges()
            dt.Rows(0)("omschrijving") = ""
            Dim w As Object = Venster(naam, veld, dt, "PMmisc", New BRANODEX.Miscelaneous)

            Assert.False(CBool(Roep(w, "CheckWijzigingenJN")))
            Assert.NotNull(dt.GetChanges())
        End Sub

        ''' <summary>The month report of the leave overview under a month-first culture: the first seven days of March 2024
        ''' get the weekday letters of March (Friday 1 March to Thursday 7 March), not those of the 3rd of January to July.</summary>
        <Fact>
        Public Sub VerlofoverzichtGeeftDeWeekdagenVanDeGekozenMaandOokBijDeMaandVoorop()
            Dim cultuur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Try
                Dim jaren As New DataTable
                jaren.Columns.Add("Jaar") : jaren.Rows.Add("2024")
                Dim jaar As Object = Element("LeaveOverviewWindow", "_cmbJaar"), alles As Object = Element("LeaveOverviewWindow", "_optAlles"), maart As Object = Element("LeaveOverviewWindow", "_optMrt")
                jaar.Items.Add(jaren.DefaultView(0)) : jaar.SelectedIndex = 0
                alles.IsChecked = True : alles.Content = "Alles" : maart.IsChecked = True
                Dim w As Object = Venster("LeaveOverviewWindow", "PMdb", Db("CREATE TABLE DatumTabel13 (Jaar INT, Week INT, Van TEXT, TM TEXT)"), "PMmisc", New BRANODEX.Miscelaneous,
                                          "PMFuncties", New BRANODEX.Functies, "FunctiesLocal", New clsFuncties, "virtualPMdtJaar", New DataTable, "virtualPMdtMaandRapport", New DataTable,
                                          "_wfReportViewer", New ReportViewer, "_cmbJaar", jaar, "_optAlles", alles, "_optJan", Element("LeaveOverviewWindow", "_optJan"),
                                          "_optFeb", Element("LeaveOverviewWindow", "_optFeb"), "_optMrt", maart)
                Roep(w, "CreateVirtualDTJaar") : Roep(w, "CreateVirtualDTMaandRapport")
                Dim dagen As DataTable = w.GetType().GetField("virtualPMdtJaar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
                dagen.Rows.Add(dagen.Columns.Cast(Of DataColumn).Select(Function(c) If(c.ColumnName.EndsWith("GJN"), "False", "0")).ToArray())

                Roep(w, "VulMaandRapport")

                Dim rapport As DataTable = w.GetType().GetField("virtualPMdtMaandRapport", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
                Assert.Equal("VZZMDWD", String.Concat(Enumerable.Range(1, 7).Select(Function(d) rapport.Rows(0)("Dag0" & d & "Dag"))))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = cultuur
            End Try
        End Sub

    End Class

End Namespace
