Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace Voortgang

    ''' <summary>
    ''' The progress program's steps that run without a window: setting up progress, my progress per period and its
    ''' arrears, the overviews and their reports, and picking relations and work codes.
    ''' </summary>
    Public Class VoortgangTests

        <Fact>
        Public Sub WerkcodegroepKrijgtZijnVasteOfOpgeslagenOmschrijving()
            Dim v As New Venster("ProgressWindow", "CREATE TABLE tblWerkcodegroepen (ID INT, Naam TEXT, Omschrijving TEXT)",
                                 "INSERT INTO tblWerkcodegroepen VALUES (1, 'Jaarrekening PD', 'Jaarrekening op plandatum'), (2, 'Klant''s IB', 'IB van de klant')")
            v.Zet("_mainDatabase", v.Db)

            Assert.Equal("Het uitvoeren van trust", v.Roep("getWerkcodeGroepOmschrijving", "Trust"))
            Assert.Equal("Het verzorgen van de aangifte", v.Roep("getWerkcodeGroepOmschrijving", "Aangiftes"))
            Assert.Equal("Jaarrekening op plandatum", v.Roep("getWerkcodeGroepOmschrijving", "Jaarrekening PD"))
            Assert.Equal("IB van de klant", v.Roep("getWerkcodeGroepOmschrijving", "Klant's IB"))
        End Sub

        <Fact>
        Public Sub JaarKopierenNeemtHetLaatsteJaarVanDeAangevinkteActieveKlantenMee()
            Dim v As New Venster("ProgressWindow", "CREATE TABLE tblProgress (RelatieID INT, Jaar INT, Werkzaamheid TEXT, Verantw1 INT, Verantw2 INT)",
                                 "INSERT INTO tblProgress VALUES (1, 2024, 'BTW', 7, NULL), (1, 2024, 'Jaarrekening O''B', 7, 8), (1, 2023, 'Oud', NULL, NULL), (2, 2024, 'IB', NULL, 8), (3, 2025, 'IB', NULL, NULL), (4, 2024, 'IB', NULL, NULL)",
                                 "CREATE TABLE Klanten (RelatieID INT, Vervallen INT)", "INSERT INTO Klanten VALUES (1, 0), (2, 1), (3, 0), (4, 0)")
            v.Zet("_mainDatabase", v.Db)
            ' The client list reloaded after the copy is not built here; the error that gives is shown with the message helper.
            v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            Dim klanten As New DataTable
            For Each k As String In "Aangevinkt RelatieID JaarPlus1 JaarNu JaarMin1 JaarMin2 JaarMin3".Split(" "c)
                klanten.Columns.Add(k)
            Next
            klanten.Rows.Add("True", 1, "-", "2024", "2023", "-", "-")
            klanten.Rows.Add("True", 2, "-", "2024", "-", "-", "-")
            klanten.Rows.Add("True", 3, "2025", "-", "-", "-", "-")
            klanten.Rows.Add("False", 4, "-", "2024", "-", "-", "-")
            v.Zet("pub_PMdtKlanten", klanten)
            Dim doeljaar As Object = v.Nieuw("cmbKopieerAlleJarenNaar")
            Dim item As Object = Activator.CreateInstance(Type.GetType("System.Windows.Controls.ComboBoxItem, PresentationFramework"))
            item.Content = "2025"
            doeljaar.Items.Add(item)
            doeljaar.SelectedIndex = 0
            v.Nieuw("PopupKopierenAlleKlantenVoortgang")

            v.Roep("cmdBevestigenAlleJarenKopieren_Click", Nothing, Nothing)

            Dim dt As New DataTable
            v.Db.GetData("SELECT RelatieID, Werkzaamheid, Verantw1, Verantw2 FROM tblProgress WHERE Jaar=2025 ORDER BY RelatieID, Werkzaamheid", dt)
            Assert.Equal({"1|BTW|7|", "1|Jaarrekening O'B|7|8", "3|IB||"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Sub

        <Fact>
        Public Sub NieuweKlantKrijgtElkeWerkcodeVanSjabloonEnKeuzeEenKeer()
            Dim v As New Venster("ProgressWindow", "CREATE TABLE tblProgress (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Werkzaamheid TEXT, Verantw1 INT, Verantw2 INT)",
                                 "CREATE TABLE tblVoortgangsControleSjablonenWerkcodes (GekoppeldeSjabloonID INT, Werkcode TEXT)",
                                 "INSERT INTO tblVoortgangsControleSjablonenWerkcodes VALUES (3, 'BTW'), (3, 'IB'), (4, 'SAL')")
            v.Zet("_mainDatabase", v.Db)
            v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            Dim kies = Sub(combo As String, kolom As String, waarde As Object)
                           Dim dt As New DataTable
                           dt.Columns.Add(kolom, waarde.GetType())
                           dt.Rows.Add(waarde)
                           Dim c As Object = v.Nieuw(combo)
                           c.Items.Add(dt.DefaultView(0))
                           c.SelectedIndex = 0
                       End Sub
            ' Client 7 in 2025: work code BTW picked on its own and template 3 (BTW and IB) as well.
            kies("cmbNieuweKlant", "RelatieID", 7)
            kies("cmbNieuweWerkcode", "Werkcode", "BTW")
            kies("cmbNieuwSjabloon", "SjabloonID", 3)
            Dim jaar As Object = v.Nieuw("NewYearComboBox")
            Dim item As Object = Activator.CreateInstance(Type.GetType("System.Windows.Controls.ComboBoxItem, PresentationFramework"))
            item.Content = "2025"
            jaar.Items.Add(item)
            jaar.SelectedIndex = 0
            v.Nieuw("PopupKlanten")

            v.Roep("cmdBevestigenNieuweKlant_Click", Nothing, Nothing)

            Dim dt2 As New DataTable
            v.Db.GetData("SELECT RelatieID, Jaar, Werkzaamheid FROM tblProgress ORDER BY Werkzaamheid", dt2)
            Assert.Equal({"7|2025|BTW", "7|2025|IB"}, dt2.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Sub

        <Fact>
        Public Sub NieuweUitvoerderKomtOpElkeAangevinkteRegelOokNaEenWerkcodeZonderRegels()
            Dim v As New Venster("ResponsibilityWindow", "CREATE TABLE tblProgress (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Werkzaamheid TEXT, Verantw1 INT, Verantw2 INT)",
                                 "INSERT INTO tblProgress VALUES (1, 7, 2025, 'BTW', NULL, NULL), (2, 8, 2025, 'BTW', NULL, NULL)")
            v.Zet("PMdb", v.Db)
            v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            Dim kies = Sub(combo As String, persoon As Integer)
                           Dim dt As New DataTable
                           dt.Columns.Add("PersoonID", GetType(Integer))
                           dt.Rows.Add(persoon)
                           Dim c As Object = v.Nieuw(combo)
                           c.Items.Add(dt.DefaultView(0))
                           c.SelectedIndex = 0
                       End Sub
            ' The list of lines without an executor; work code IB has no progress line yet, so its ID is empty.
            kies("cmbUitvoerders", 0)
            kies("cmbWijzigUitvoerders", 5)
            v.Nieuw("PopupWijzigUitvoerder")
            Dim regels As New DataTable
            regels.Columns.Add("Aangevinkt") : regels.Columns.Add("ID", GetType(Integer)) : regels.Columns.Add("Werkcode")
            regels.Rows.Add("True", 1, "BTW") : regels.Rows.Add("True", DBNull.Value, "IB") : regels.Rows.Add("True", 2, "BTW")
            v.Zet("PMdtToegewezenUItvoerders", regels)

            v.Roep("cmdBevestigenUitvoerderWijzigen_Click", Nothing, Nothing)

            Dim dt2 As New DataTable
            v.Db.GetData("SELECT ID, Verantw1 FROM tblProgress ORDER BY ID", dt2)
            Assert.Equal({"1|5", "2|5"}, dt2.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Sub

        <Fact>
        Public Sub PeriodenEindigenOpHunDatumEnKnoppenOpHunVak()
            Dim oud As CultureInfo = Thread.CurrentThread.CurrentCulture
            ' The program builds its period dates as day-month-year text, read in the Dutch culture it runs in.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Try
                Dim v As New Venster("ProgressWindow2")
                Dim periode = Function(methode As String, periodes As Integer, jaar As Integer, nummer As Integer) As Date
                                  Dim args As Object() = {periodes, jaar, nummer, Date.MinValue}
                                  v.Roep(methode, args)
                                  Return CDate(args(3))
                              End Function

                Assert.Equal(New Date(2024, 6, 30), periode("GetPeriode", 4, 2024, 2))
                Assert.Equal(New Date(2024, 2, 29), periode("GetPeriode", 12, 2024, 2))
                Assert.Equal(New Date(2024, 12, 29), periode("GetPeriode", 13, 2024, 13))
                Assert.Equal(New Date(2023, 12, 31), periode("GetPeriode", 1, 2023, 5))
                ' The deadline of a button counts in the 13 slots: slot 6 of four quarters is the second quarter.
                Assert.Equal(New Date(2024, 6, 30), periode("GetPeriodeDeadLine", 4, 2024, 6))
                Assert.Equal(New Date(2023, 12, 31), periode("GetPeriodeDeadLine", 2, 2023, 12))
                Assert.Equal("Per6Ger", v.Roep("ConvertButtonNameToProperPeriod", "Per2Ger", 4))
                Assert.Equal("Per12Ver", v.Roep("ConvertButtonNameToProperPeriod", "Per2Ver", 2))
                Assert.Equal("Per5Ontv", v.Roep("ConvertButtonNameToProperPeriod", "Per5Ontv", 12))
            Finally
                Thread.CurrentThread.CurrentCulture = oud
            End Try
        End Sub

        <Fact>
        Public Sub AfgevinkteDatumKomtOpElkeRegelVanDeWerkzaamheid()
            Dim v As New Venster("ProgressWindow2")
            Dim week As New DataTable
            week.Columns.Add("ID", GetType(Integer))
            week.Columns.Add("Per3Ontv", GetType(Date))
            week.Rows.Add(1, DBNull.Value) : week.Rows.Add(1, DBNull.Value) : week.Rows.Add(2, DBNull.Value)
            v.Zet("priv_PMdtMain", week)

            v.Roep("UpdatePMdtMain", "...", New Date(2024, 4, 2), 1, "Per3Ontv")
            Assert.Equal({New Date(2024, 4, 2), New Date(2024, 4, 2)}, week.Select("ID=1").Select(Function(r) CDate(r("Per3Ontv"))))
            Assert.True(IsDBNull(week.Select("ID=2")(0)("Per3Ontv")))
            Assert.All(week.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(DataRowState.Unchanged, r.RowState))

            ' A cleared date comes as an empty Date and empties the field again.
            v.Roep("UpdatePMdtMain", "", New Date, 1, "Per3Ontv")
            Assert.True(week.Select("ID=1").All(Function(r) IsDBNull(r("Per3Ontv"))))
        End Sub

        <Fact>
        Public Sub AlleenVerlopenOpenFasesWordenAchterstallig()
            Dim v As New Venster("ProgressWindow2", "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsID TEXT)", "INSERT INTO tblPersoneelEigen VALUES (7, 'JDV')")
            v.Zet("PMdb", v.Db)
            Dim bron As New DataTable
            For Each k As String In "ID Werkcode Categorie Verantw1 Verantw2 tekstDatumOntvangen Periodes Zoekcode Per3Ontv".Split(" "c)
                bron.Columns.Add(k)
            Next
            bron.Rows.Add(5, "BTW", "Aangifte", 7, DBNull.Value, "", 4, "JANSEN", DBNull.Value)
            bron.Rows.Add(6, "BTW", "Aangifte", DBNull.Value, 7, "Stukken binnen", 4, "PIETERS", "01-04-2024")
            v.Zet("priv_PMdtLijstAchterstallig", bron)
            Dim lijst As New DataTable
            For Each k As String In "ID Jaar Achterstallig Werkcode Deadline Cat Fase Zoekcode Uitvoerder1 Uitvoerder2 Naam".Split(" "c)
                lijst.Columns.Add(k)
            Next
            lijst.Columns.Add("Datum", GetType(Date))
            v.Zet("priv_virtualPMdtAchterstallig", lijst)

            Dim deadline As Date = Date.Today.AddDays(-10)
            v.Roep("VulListViewAchterstallig", deadline, 2024, 5, 3, 1, "Ontv", "tekstDatumOntvangen", "Ontvangen")
            ' Phase done (ID 6), deadline today or later: not overdue.
            v.Roep("VulListViewAchterstallig", deadline, 2024, 6, 3, 1, "Ontv", "tekstDatumOntvangen", "Ontvangen")
            v.Roep("VulListViewAchterstallig", Date.Today, 2024, 5, 3, 1, "Ontv", "tekstDatumOntvangen", "Ontvangen")

            Dim r As DataRow = Assert.Single(lijst.Rows.Cast(Of DataRow))
            Assert.Equal({"5", "10", "1/4 2024", "Ontvangen", "JANSEN", "JDV", "-", "Per3Ontv"},
                         {r("ID"), r("Achterstallig"), r("Deadline"), r("Fase"), r("Zoekcode"), r("Uitvoerder1"), r("Uitvoerder2"), r("Naam")})
        End Sub

        <Fact>
        Public Sub OverzichtNeemtGeselecteerdeKlantenEnDeOpenPeriode()
            Dim v As New Venster("ProgressReportWindow", "CREATE TABLE tblVoortgangsControle (Werkcode TEXT, Periodes INT)",
                                 "INSERT INTO tblVoortgangsControle VALUES ('BTW', 4), ('SAL', 12), ('O''B', 2)")
            v.Zet("PMdb", v.Db)
            Dim klanten As New DataTable
            klanten.Columns.Add("RelatieID") : klanten.Columns.Add("Aangevinkt")
            klanten.Rows.Add(1, "True") : klanten.Rows.Add(2, "False") : klanten.Rows.Add(3, True)
            v.Zet("PMdtVoortgangsKlantenTab3", klanten)

            Assert.Equal(" And Klanten.RelatieID In (1,3)", v.Roep("SGetAangevinktClausule"))
            ' Deadline 3 (behandelen) of the second quarter is slot 6; months keep their own number.
            Assert.Equal(" AND (Per6Ger Is Null OR Per6Ger='')", v.Roep("GetSQLperiode", "BTW", "3", 2))
            Assert.Equal(" AND (Per2Ontv Is Null OR Per2Ontv='')", v.Roep("GetSQLperiode", "SAL", "1", 2))
            Assert.Equal(" AND (Per12Ver Is Null OR Per12Ver='')", v.Roep("GetSQLperiode", "O'B", "4", 2))
            Assert.Equal({"A", "Z", "AA", "ZZ", "AAA"}, {0, 25, 26, 701, 702}.Select(Function(i) CStr(v.Roep("ExcelColumnIndexToName", i))))
        End Sub

        <Fact>
        Public Sub SjabloonVoegtAlleenDeOntbrekendeWerkcodesToe()
            Dim v As New Venster("ProgressWindow", "CREATE TABLE tblProgress (RelatieID INT, Jaar INT, Werkzaamheid TEXT)",
                                 "INSERT INTO tblProgress VALUES (1, 2024, 'BTW')",
                                 "CREATE TABLE tblVoortgangsControleSjablonenWerkcodes (GekoppeldeSjabloonID INT, Werkcode TEXT)",
                                 "INSERT INTO tblVoortgangsControleSjablonenWerkcodes VALUES (5, 'BTW'), (5, 'IB')")
            v.Zet("_mainDatabase", v.Db)
            v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            Dim klanten As New DataTable
            klanten.Columns.Add("RelatieID") : klanten.Rows.Add(1)
            Dim klant As Object = v.Nieuw("lvwVoortgangsKlanten")
            klant.Items.Add(klanten.DefaultView(0)) : klant.SelectedIndex = 0
            Dim jaar As Object = v.Nieuw("cmbJaren")
            Dim item As Object = Activator.CreateInstance(Type.GetType("System.Windows.Controls.ComboBoxItem, PresentationFramework"))
            item.Content = "2024"
            jaar.Items.Add(item) : jaar.SelectedIndex = 0
            v.Nieuw("cmbNieuweWerkcode1")
            Dim sjablonen As New DataTable
            sjablonen.Columns.Add("SjabloonID", GetType(Integer)) : sjablonen.Rows.Add(5)
            Dim sjabloon As Object = v.Nieuw("cmbNieuwSjabloon1")
            sjabloon.IsEnabled = True
            sjabloon.Items.Add(sjablonen.DefaultView(0)) : sjabloon.SelectedIndex = 0
            v.Nieuw("PopupJaarWerkcodesToevoegen")

            ' Template 5 holds BTW, which the client already has for 2024, and IB.
            v.Roep("cmdBevestigenNieuweJaarWerkzaamheid_Click", Nothing, Nothing)

            Dim dt As New DataTable
            v.Db.GetData("SELECT Werkzaamheid FROM tblProgress WHERE RelatieID=1 AND Jaar=2024 ORDER BY Werkzaamheid", dt)
            Assert.Equal({"BTW", "IB"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        End Sub

        <Fact>
        Public Sub DeadlineVanPlandatum29FebruariKomtMetUitlegInDeTooltip()
            Dim oud As CultureInfo = Thread.CurrentThread.CurrentCulture
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Try
                Dim v As New Venster("ProgressWindow2",
                                     "CREATE TABLE tblVoortgangsControle (Werkcode TEXT, Periodes INT, LimietDatumOntvangen INT, IsPlanDatum INT)",
                                     "INSERT INTO tblVoortgangsControle VALUES ('JR', 1, 30, 1)",
                                     "CREATE TABLE tblProgress (ID INT, RelatieID INT, Jaar INT, Werkzaamheid TEXT)", "INSERT INTO tblProgress VALUES (9, 1, 2024, 'JR')",
                                     "CREATE TABLE tblNAW (RelatieID INT, Zoekcode TEXT)", "INSERT INTO tblNAW VALUES (1, 'JANSEN')",
                                     "CREATE TABLE tblWerkcodes (Werkcode TEXT, WerkcodegroepID INT)", "INSERT INTO tblWerkcodes VALUES ('JR', 3)",
                                     "CREATE TABLE tblWerkcodegroepen (ID INT, Naam TEXT)", "INSERT INTO tblWerkcodegroepen VALUES (3, 'Jaarrekening PD')",
                                     "CREATE TABLE Klanten (RelatieID INT, PlanDatumJaarrekening TEXT)", "INSERT INTO Klanten VALUES (1, '2024-02-29')")
                v.Zet("PMdb", v.Db)
                v.Nieuw("PopupDatePicker")
                Dim knop As Object = v.Nieuw("Per1Ontv")
                ' A button not yet checked off shows "...", here as its own string as the view gives it.
                knop.Tag = 9 : knop.Content = New String("."c, 3)

                v.Roep("BerekenDeadLine", knop, 1, "LimietDatumOntvangen")

                ' The plan date moves to 28 February of the next year, 30 days before it is 29 January.
                Assert.Equal("Datum deadline: " & New Date(2025, 1, 29).ToLongDateString & Environment.NewLine &
                             "(dubbelklik om de datum van vandaag in te voeren," & Environment.NewLine &
                             "óf rechtsklik om de kalender te openen en een andere datum in te voeren)", knop.ToolTip)
            Finally
                Thread.CurrentThread.CurrentCulture = oud
            End Try
        End Sub

        <Fact>
        Public Sub AantekeningDieNietIsOpgeslagenWordtNietAlsOpgeslagenGetoond()
            Dim v As New Venster("ProgressWindow2", "CREATE TABLE tblProgress (ID INT, Commentaar TEXT)", "INSERT INTO tblProgress VALUES (4, '')",
                                 "CREATE TRIGGER vergrendeld BEFORE UPDATE ON tblProgress BEGIN SELECT RAISE(ABORT, 'Record is vergrendeld'); END")
            ' The trigger refuses the update, as a locked record does.
            v.KenTabel("tblProgress", "ID:int", "Commentaar:nvarchar")
            v.Zet("PMdb", v.Db)
            v.Zet("PMmisc", New BRANODEX.Miscelaneous)
            v.Zet("PMfuncties", New BRANODEX.Functies)
            v.Nieuw("txtCommentaar").Text = "Stukken nagevraagd"
            v.Nieuw("txtID").Text = "4"
            Dim aantekening As Object = v.Nieuw("txtAantekening")
            aantekening.Text = ""
            v.Nieuw("imgAantekening")
            Dim popup As Object = v.Nieuw("PopupCommentaar")
            popup.IsOpen = True

            v.Roep("cmdOpslaanCommentaar_Click", Nothing, Nothing)

            Assert.Equal("", aantekening.Text)
            Assert.True(popup.IsOpen)
        End Sub

        <Fact>
        Public Sub ZonderAangevinkteKlantIsDeKlantenclausuleGeldigeSql()
            Dim v As New Venster("ProgressReportWindow")
            Dim klanten As New DataTable
            klanten.Columns.Add("RelatieID") : klanten.Columns.Add("Aangevinkt")
            klanten.Rows.Add(1, "False") : klanten.Rows.Add(2, "False")
            v.Zet("PMdtVoortgangsKlantenTab3", klanten)

            Assert.Equal(" And Klanten.RelatieID In (NULL)", v.Roep("SGetAangevinktClausule"))
        End Sub

        <Theory>
        <InlineData("rptVoortgangOverzichtVisueel", "dsVoortgang_tblVoortgangPerKlant", "ZoekCode|Werkcode|Fase|Uitvoerder1|Per13")>
        <InlineData("rptPlanDataJaarrekeningen", "dsVoortgang_tblPlanDataJaarrekeningen", "Zoekcode|BedrijfsNaam|PlanDatum|Ontvangen|VerzendenGereed")>
        <InlineData("rptPlanDataJaarrekeningen_Grafisch", "dsVoortgang_tblPlanDataJaarrekeningen", "Zoekcode|BedrijfsNaam|PlanDatum|Werkcode")>
        <InlineData("rptAantekeningen", "dsVoortgang_tblAantekeningen", "Zoekcode|Werkzaamheid|Uitvoerder1|Commentaar")>
        Public Sub RapportToontDeRegelsEnParametersVanDeLijst(rapport As String, bron As String, kolommen As String)
            Dim bestand As String = Path.Combine(Path.GetTempPath(), rapport & Guid.NewGuid().ToString("N") & ".rdlc")
            Using s As Stream = GetType(FenriRaVoortgang.App).Assembly.GetManifestResourceStream("FenriRaVoortgang." & rapport & ".rdlc"), doel As FileStream = File.Create(bestand)
                s.CopyTo(doel)
            End Using
            Dim dt As New DataTable
            For Each kolom As String In kolommen.Split("|"c)
                dt.Columns.Add(kolom)
            Next
            dt.Rows.Add(dt.Columns.Cast(Of DataColumn).Select(Function(c) "w-" & c.ColumnName).ToArray())
            Dim report As New LocalReport With {.ReportPath = bestand}
            report.DataSources.Add(New ReportDataSource(bron, dt))
            ' The parameters ClsFuncties.GenereerRapportInFrmReport sets.
            report.SetParameters({New ReportParameter("Titel", "Voortgang 2024", False), New ReportParameter("Aanmaakdatum", "01-02-2024", False),
                                  New ReportParameter("UserID", "JDV", False), New ReportParameter("CriteriaString", "- alle categorieën", False),
                                  New ReportParameter("ParamLanguage", "nl-NL")})

            Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

            For Each kolom As String In kolommen.Split("|"c)
                Assert.Contains("w-" & kolom, tekst)
            Next
            Assert.Contains("CriteriaString: - alle categorieën", tekst)
        End Sub

        <Theory>
        <InlineData("RelationSelectionWindow", "EscapeLikeValue")>
        <InlineData("KiesRelatieWerkcodeWindow", "FilterWaarde")>
        Public Sub ZoektekstMetJokertekensVindtAlleenDieTekst(venster As String, methode As String)
            Dim v As New Venster(venster)
            Dim relaties As New DataTable
            relaties.Columns.Add("Bedrijfsnaam")
            For Each naam As String In {"50% korting BV", "50 korting BV", "O'Neil [NL]", "O Neil N"}
                relaties.Rows.Add(naam)
            Next
            Dim gevonden = Function(zoek As String) New DataView(relaties, "Bedrijfsnaam LIKE '%" & CStr(v.Roep(methode, zoek)) & "%'", "", DataViewRowState.CurrentRows).
                                                        Cast(Of DataRowView).Select(Function(r) CStr(r("Bedrijfsnaam"))).ToArray()

            Assert.Equal({"50% korting BV"}, gevonden("50%"))
            Assert.Equal({"O'Neil [NL]"}, gevonden("O'Neil [NL]"))
            Assert.Equal({"50% korting BV", "50 korting BV"}, gevonden("korting"))
        End Sub

    End Class

End Namespace
