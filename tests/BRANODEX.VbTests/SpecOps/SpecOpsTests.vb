Imports System.IO
Imports System.Runtime.Serialization
Imports FenriRaSpecOps
Imports Microsoft.Win32
Imports Xunit

Namespace SpecOpsTests

    ''' <summary>
    ''' The support tool's work that needs no window: signed scripts, work codes and search codes on
    ''' a SQLite database reached through ODBC (unixODBC), the software list from the registry. They
    ''' run alone: other tests point Mono's machine registry elsewhere for a while, and one of these
    ''' switches ConfigService's exceptions off.
    ''' </summary>
    <Collection("SpecOps")>
    Public Class SpecOpsTests

        Private Shared Function Database(ParamArray statements() As String) As BRANODEX.DataBase
            Dim db As New BRANODEX.DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "specops-" & Guid.NewGuid().ToString("N") & ".db"))
            For Each statement As String In statements
                db.ExecSQL(statement)
                If db.DbError() Then Throw New InvalidOperationException(db.GetErrorMessages())
            Next
            Return db
        End Function

        Private Shared Function Waarden(db As BRANODEX.DataBase, sql As String) As String()
            Dim dt As New DataTable
            db.GetData(sql, dt)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
        End Function

        <Fact>
        Public Sub ScriptWordtOpgeslagenEnAlleenMetDezelfdeHandtekeningGeladen()
            Dim s As New clsScript
            Dim datum As String = Date.Today.ToShortDateString
            Dim script As String = "#PM Script " & datum & "PM Script#" & vbCrLf & "#PWDhandtekeningPWD#" & vbCrLf & vbCrLf & "#1" & vbCrLf & "UPDATE tblNAW SET Zoekcode='X'" & vbCrLf & "1#" & vbCrLf
            Dim bestand As String = Path.GetTempFileName()
            Assert.True(s.SaveTextToFile(script, bestand))
            Dim geladen As String = s.GetFileContents(bestand)

            Assert.True(s.VerifyScript(geladen, "handtekening"))
            Assert.False(s.VerifyScript(geladen, "andere"))
            Assert.False(s.VerifyScript(geladen.Replace(datum, "vandaag"), "handtekening"))
            Assert.False(s.VerifyScript(geladen.Replace("#1", "#0"), "handtekening"))
            Assert.False(s.VerifyScript(geladen.Replace("#PM Script", "#Script"), "handtekening"))
            Assert.Equal("#1" & vbCrLf & "UPDATE tblNAW SET Zoekcode='X'" & vbCrLf & "1#", s.StripScript(geladen))
            Dim fout As String = ""
            Assert.Equal("", s.GetFileContents(bestand & ".ontbreekt", fout))
            Assert.NotEqual("", fout)
        End Sub

        <Fact>
        Public Sub ScriptZonderEindVanDeKopWordtAfgewezen()
            Assert.False(New clsScript().VerifyScript("#PM Script 01-02-2024" & vbCrLf & "#PWDhandtekeningPWD#" & vbCrLf & "#1" & vbCrLf & "UPDATE tblNAW SET Zoekcode='X'" & vbCrLf & "1#", "handtekening"))
        End Sub

        <Fact>
        Public Sub HetTiendeStatementVanEenScriptWordtUitgevoerdZoalsHetErStaat()
            Dim db = Database("CREATE TABLE tblNAW (RelatieID INTEGER, Zoekcode TEXT)", "INSERT INTO tblNAW VALUES (1, 'A')")
            Dim script As String = ""
            For i As Integer = 1 To 10
                script &= "#" & i & vbCrLf & "UPDATE tblNAW SET Zoekcode='S" & i & "'" & vbCrLf & i & "#" & vbCrLf
            Next
            Dim vlaggen = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim venster As Object = FormatterServices.GetUninitializedObject(GetType(SpecOpsWindow))
            For Each naam As String In {"_txtScript", "_cmdWWtabScriptUitvoeren", "_lvwGeschiedenis"}
                Dim veld = GetType(SpecOpsWindow).GetField(naam, vlaggen)
                veld.SetValue(venster, Activator.CreateInstance(veld.FieldType))
            Next
            GetType(SpecOpsWindow).GetField("_txtScript", vlaggen).GetValue(venster).Text = script
            GetType(SpecOpsWindow).GetField("PMdb", vlaggen).SetValue(venster, db)
            GetType(SpecOpsWindow).GetField("PMmisc", vlaggen).SetValue(venster, New BRANODEX.Miscelaneous)

            GetType(SpecOpsWindow).GetMethod("cmdWWtabScriptUitvoeren_Click", vlaggen).Invoke(venster, {Nothing, Nothing})

            Assert.Equal({"S10"}, Waarden(db, "SELECT Zoekcode FROM tblNAW"))
        End Sub

        <Fact>
        Public Sub EmailadresMetAndereTekstEromheenWordtAfgewezen()
            Dim venster As Object = FormatterServices.GetUninitializedObject(GetType(SpecOpsWindow))
            Dim controle = GetType(SpecOpsWindow).GetMethod("CheckEmailAdres", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

            Assert.True(CBool(controle.Invoke(venster, {" info@jansen.nl "})))
            Assert.False(CBool(controle.Invoke(venster, {"info@jansen.nl; piet@jansen.nl"})))
            Assert.False(CBool(controle.Invoke(venster, {"Jan Jansen <jan@jansen.nl>"})))
        End Sub

        <Fact>
        Public Sub WerkcodeWordtGeanalyseerdGewijzigdEnVerwijderd()
            Dim db = Database("CREATE TABLE Systeem (VakantieCode TEXT, ATVCode TEXT, FeestCode TEXT, ZiekteCode TEXT, BijzonderCode TEXT, StudieCode TEXT)",
                              "INSERT INTO Systeem VALUES ('VAK', 'ATV', 'FST', 'ZK', 'BIJ', 'STU')",
                              "CREATE TABLE tblVoortgangsControle (Werkcode TEXT)", "INSERT INTO tblVoortgangsControle VALUES ('JR')",
                              "CREATE TABLE tblWerkcodesWerkzaamheden (Omschrijving TEXT, Werkzaamheid TEXT)", "INSERT INTO tblWerkcodesWerkzaamheden VALUES ('Salaris', 'SAL')",
                              "CREATE TABLE tblDagRegistraties (Werkcode TEXT)", "INSERT INTO tblDagRegistraties VALUES ('JR'), ('O''B'), ('O''B'), ('SAL')",
                              "CREATE TABLE tblWerkcodes (Werkcode TEXT)", "CREATE TABLE tblBTWWerkcodes (Werkcode TEXT)", "CREATE TABLE tblWerkcodeTariefcodes (WerkcodeID TEXT)",
                              "CREATE TABLE tblWerkcodeBtwTypen (WerkcodeID TEXT)", "CREATE TABLE tblWerkcodeArtikelen (WerkcodeID TEXT)")
            For Each tabel As String In {"tblWerkcodes (Werkcode)", "tblBTWWerkcodes (Werkcode)", "tblWerkcodeTariefcodes (WerkcodeID)", "tblWerkcodeBtwTypen (WerkcodeID)", "tblWerkcodeArtikelen (WerkcodeID)"}
                db.ExecSQL("INSERT INTO " & tabel & " VALUES ('O''B'), ('JR')")
            Next
            Dim w As New clsWerkcodesWijzigen

            Assert.Contains("werkcode bijzondere uren", w.WerkcodesAnalyseren(db, "ZK", False))
            Assert.DoesNotContain("werkcode bijzondere uren", w.WerkcodesAnalyseren(db, "JR", False))
            Assert.Contains("voortgangscontrole", w.WerkcodesAnalyseren(db, "JR", True))
            ' The table list can't be read here (no sys.tables), so the scan is unfinished and the code counts as in use.
            Assert.Equal("Wordt gebruikt!", w.WerkcodeTabelLoop(db, "JR", True, False, ""))
            Assert.True(w.CheckWerkcodeGeleideUren(db, "SAL"))
            Assert.False(w.CheckWerkcodeGeleideUren(db, "Salaris2"))

            Dim aantal As Integer
            Assert.True(w.CheckWerkcodeInTabellen(db, "tblDagRegistraties", "Werkcode", "O'B", aantal))
            Assert.Equal(2, aantal)
            Assert.False(New clsFuncties().ASCIIfout("N-B_1"))
            Assert.True(New clsFuncties().ASCIIfout("N.B"))
            Assert.True(w.WijzigWerkcodeInTabellen(db, "tblDagRegistraties", "Werkcode", "O'B", "N-B_1", aantal))
            Assert.Equal(2, aantal)
            Assert.Equal({"JR", "N-B_1", "N-B_1", "SAL"}, Waarden(db, "SELECT Werkcode FROM tblDagRegistraties ORDER BY Werkcode"))

            Assert.True(w.VerwijderWerkcodeUitDatabase(db, "O'B"))
            Assert.Equal({"JR"}, Waarden(db, "SELECT Werkcode FROM tblWerkcodes UNION ALL SELECT Werkcode FROM tblBTWWerkcodes UNION ALL SELECT WerkcodeID FROM tblWerkcodeTariefcodes UNION ALL SELECT WerkcodeID FROM tblWerkcodeBtwTypen UNION ALL SELECT WerkcodeID FROM tblWerkcodeArtikelen").Distinct())
            Assert.Equal(5, Waarden(db, "SELECT Werkcode FROM tblWerkcodes UNION ALL SELECT Werkcode FROM tblBTWWerkcodes UNION ALL SELECT WerkcodeID FROM tblWerkcodeTariefcodes UNION ALL SELECT WerkcodeID FROM tblWerkcodeBtwTypen UNION ALL SELECT WerkcodeID FROM tblWerkcodeArtikelen").Length)
        End Sub

        <Fact>
        Public Sub ZoekcodesVerliezenSpatiesEnTekensEnBlijvenUniekEnDeDocumentenVolgen()
            Dim db = Database("CREATE TABLE tblNAW (RelatieID INTEGER, Zoekcode TEXT)", "CREATE TABLE tblDocs (Doc_id INTEGER, Rel_id INTEGER, Pad TEXT)",
                              "INSERT INTO tblNAW VALUES (1, 'JANSEN BV'), (2, 'JANSENBV'), (3, 'Café&Co'), (4, 'OK-1'), (5, '&&')")
            ' Mono's ODBC has no schema metadata, so the column types DataBase looks up are put in its cache.
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim types = CType(GetType(BRANODEX.DataBase).GetField("htColumnTypes", flags).GetValue(db), Hashtable)
            Dim sizes = CType(GetType(BRANODEX.DataBase).GetField("htColumnSizes", flags).GetValue(db), Hashtable)
            types("tblNAW.Zoekcode") = "varchar" : sizes("tblNAW.Zoekcode") = 0
            types("tblNAW.RelatieID") = "int" : sizes("tblNAW.RelatieID") = 0
            GetType(BRANODEX.DataBase).GetField("strCurrentTable", flags).SetValue(db, "tblnaw")

            ' Without settings there is no digital dossier (ConfigService answers Nothing), so no folder is renamed.
            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            Dim uitkomst As String
            Try
                uitkomst = New clsAlgemeenOnderhoud().ZoekcodesOptimaliseren(db)
            Finally
                BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            End Try

            Assert.StartsWith("Aantal gewijzigde zoekcodes: 3.", uitkomst)
            Assert.Contains("'JANSEN BV' is gewijzigd in 'JANSENBV1'", uitkomst)
            Assert.Equal({"JANSENBV1", "JANSENBV", "CafCo", "OK-1", "5"}, Waarden(db, "SELECT Zoekcode FROM tblNAW ORDER BY RelatieID"))

            ' The registered documents follow the folder; their paths are stored relative to the dossier. Mono's ODBC knows
            ' one table at a time, so the step is run on its own, as the rename runs it.
            db.ExecSQL("INSERT INTO tblDocs VALUES (10, 1, 'JANSEN BV\Jaar\2024'), (11, 1, 'jansen bv'), (12, 1, 'Algemeen\JANSEN BV')")
            types("tblDocs.Pad") = "varchar" : sizes("tblDocs.Pad") = 0
            types("tblDocs.Doc_id") = "int" : sizes("tblDocs.Doc_id") = 0
            GetType(BRANODEX.DataBase).GetField("strCurrentTable", flags).SetValue(db, "tbldocs")
            Dim docs As New DataTable
            db.GetData("SELECT Doc_id, Rel_id, Pad FROM tblDocs", docs)
            GetType(clsAlgemeenOnderhoud).GetMethod("DocumentenVolgen", flags).Invoke(New clsAlgemeenOnderhoud(), {db, docs.Select("Rel_id = 1"), "JANSEN BV", "JANSENBV1"})
            Assert.Equal({"JANSENBV1\Jaar\2024", "JANSENBV1", "Algemeen\JANSEN BV"}, Waarden(db, "SELECT Pad FROM tblDocs ORDER BY Doc_id"))
        End Sub

        <Fact>
        Public Sub SoftwareKomtUitHetRegisterZonderSysteemonderdelen()
            Const Pad As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\"
            Dim naam As String = "SpecOpsTest" & Guid.NewGuid().ToString("N")
            Dim waarden = {({"DisplayName", "ZZ " & naam, "DisplayVersion", "2.1"}), ({"DisplayName", "ZZ " & naam & " update", "ParentKeyName", naam}), ({"DisplayName", "ZZ " & naam & " onderdeel", "SystemComponent", "1"})}
            Try
                For i As Integer = 0 To 2
                    Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(Pad & naam & i)
                        key.SetValue(waarden(i)(0), waarden(i)(1))
                        key.SetValue(waarden(i)(2), waarden(i)(3))
                    End Using
                Next
                Dim zonder = clsInstalledProgramms.GetInstalledPrograms("", False).Where(Function(p) p.DisplayName.Contains(naam)).ToList()
                Dim met = clsInstalledProgramms.GetInstalledPrograms("", True).Where(Function(p) p.DisplayName.Contains(naam)).ToList()

                Assert.Equal({("ZZ " & naam, "2.1", False)}, zonder.Select(Function(p) (p.DisplayName, p.Version, p.IsUpdate)))
                Assert.Equal({"ZZ " & naam, "ZZ " & naam & " update"}, met.Select(Function(p) p.DisplayName))
                Assert.True(met(1).IsUpdate)
            Finally
                For i As Integer = 0 To 2
                    Registry.LocalMachine.DeleteSubKeyTree(Pad & naam & i, False)
                Next
            End Try
        End Sub

        ''' <summary>Runs a step of SpecOpsWindow (made without its view: WPF does not run under Mono) that fills its info list, and gives the lines.</summary>
        Private Shared Function Info(stap As String, Optional db As BRANODEX.DataBase = Nothing) As List(Of String)
            Dim vlaggen = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim venster As Object = FormatterServices.GetUninitializedObject(GetType(SpecOpsWindow))
            Dim veld = GetType(SpecOpsWindow).GetField("_lvwSysteemInfo", vlaggen)
            Dim lijst As Object = Activator.CreateInstance(veld.FieldType)
            veld.SetValue(venster, lijst)
            GetType(SpecOpsWindow).GetField("PMdb", vlaggen).SetValue(venster, db)
            GetType(SpecOpsWindow).GetMethod(stap, vlaggen).Invoke(venster, Nothing)
            Return CType(lijst.Items, IEnumerable).Cast(Of clsDummyObjectListView).Select(Function(r) r.Omschrijving & "=" & r.Tekst).ToList()
        End Function

        <Fact>
        Public Sub SysteeminformatieNoemtGebruikerComputerEnProcessoren()
            Dim regels = Info("getSystemInfo")

            Assert.Equal({"PC gebruikersnaam=" & Environment.UserName, "Computernaam=" & Environment.MachineName}, regels.Take(2))
            Assert.Contains("OS Version=" & Environment.OSVersion.VersionString, regels)
            Assert.Contains("ProcessorCount=" & Environment.ProcessorCount, regels)
        End Sub

        <Fact>
        Public Sub DatabaseinformatieToontDeInstellingenZonderWachtwoordEnMeldtOntbrekendeServergegevens()
            Dim app As Type = GetType(SpecOpsWindow).Assembly.GetType("FenriRaSpecOps.App")
            app.GetField("sPersoneelsID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, "JDV")
            app.GetField("iPersoonID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, 7L)
            Dim instellingen = GetType(BRANODEX.Configuration.ConfigService).GetField("_databaseInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            instellingen.SetValue(BRANODEX.Configuration.ConfigService.Current, New BRANODEX.Configuration.DataBaseInfo With {.ServerNaam = "SRV", .Type = "SQL", .DataBaseNaam = "PM", .GebruikersNaam = "sa", .Wachtwoord = "geheim", .Port = 1433})
            Dim regels As List(Of String)
            Try
                regels = Info("getDBinfo", Database()) ' SQLite: it has no SQL Server properties
            Finally
                instellingen.SetValue(BRANODEX.Configuration.ConfigService.Current, Nothing)
            End Try

            Assert.Equal({"Server=SRV", "Database type=SQL", "Naam database=PM", "UID=sa", "Trusted=False", "Port=1433", "Driver=-", "=", "Gebruikers-logon=JDV", "Personeels ID nummer=7", "=",
                          "De applicatie kon geen ServerProperties lezen=", "=", "De applicatie kon geen sysindexes lezen="}, regels)
        End Sub

        <Fact>
        Public Sub KlantfactuurgegevensWordenMetDeKopregelAlsKolommenUitExcelGelezen()
            Dim bestand As String = Path.Combine(Path.GetTempPath(), "klanten-" & Guid.NewGuid().ToString("N") & ".xlsx")
            Using boek As New ClosedXML.Excel.XLWorkbook()
                Dim blad = boek.AddWorksheet("Blad1")
                blad.Cell(1, 1).Value = "Klantnr" : blad.Cell(1, 2).Value = "E-mail 1" : blad.Cell(1, 3).Value = "IBAN"
                blad.Cell(2, 1).Value = "100" : blad.Cell(2, 2).Value = "info@jansen.nl" : blad.Cell(2, 3).Value = "NL91ABNA0417164300"
                blad.Cell(3, 1).Value = 101
                boek.SaveAs(bestand)
            End Using

            Dim venster As Object = FormatterServices.GetUninitializedObject(GetType(SpecOpsWindow))
            Dim tabel As DataTable = venster.ImportExcelToDataTable(bestand, "Blad1")
            File.Delete(bestand)

            Assert.Equal({"Klantnr", "E-mail 1", "IBAN"}, tabel.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            Assert.Equal({"100|info@jansen.nl|NL91ABNA0417164300", "101||"}, tabel.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Sub

        <Fact>
        Public Sub GeschiedenisEnStatistiekNoemenDezelfdeHandeling()
            For Each actie As ClsStatisticsFunctions.SpecOpsActions In [Enum].GetValues(GetType(ClsStatisticsFunctions.SpecOpsActions))
                Dim statistiek = CType(actie, BRANODEX.Services.Statistics.StatisticsRecordModuleActions)
                Assert.Equal(BRANODEX.Services.EnumService.GetEnumDescription(statistiek), ClsStatisticsFunctions.GetEnumDescription(actie))
            Next
        End Sub

    End Class

    <CollectionDefinition("SpecOps", DisableParallelization:=True)>
    Public Class SpecOpsCollection
    End Class

End Namespace
