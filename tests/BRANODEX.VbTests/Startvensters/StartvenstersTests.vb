Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Microsoft.Win32
Imports Xunit

Namespace Startvensters

    ''' <summary>
    ''' The windows that each VB WPF program opens for the start names (-f) of the README, made as the program makes
    ''' them: its Application first (My.Application is the running one), then the window through its constructor. WPF's
    ''' stand-in loads the view by making the elements the view names, so a control that the window's code uses and
    ''' its view lacks stays Nothing and the window throws while it is made, as it does under WPF. The settings are a
    ''' sandbox of their own (a server with a database), the database is SQLite over ODBC with the tables the window
    ''' reads. Where the making reaches what can't be had here, the test says where it stops: SQL Server itself
    ''' (through Entity Framework), SQL that only SQL Server runs, the licence file (whose check stays in force), or the
    ''' rows and columns of a grid, which the stand-in does not make from the view.
    ''' </summary>
    Public Class StartvenstersTests

        Friend Const Systeem As String = "CREATE TABLE Systeem (ID INTEGER); INSERT INTO Systeem (ID) VALUES (1)"

        ''' <summary>The tables that the invoice export's window reads while it is made.</summary>
        Friend Shared ReadOnly FacturenExportTabellen As String() = {
            "CREATE TABLE tblFinPakket (ID INTEGER PRIMARY KEY AUTOINCREMENT, Finpakket TEXT, Exportmod INTEGER, Omschrijving TEXT)",
            "CREATE TABLE tblGrbOmzet (Omzet_id INTEGER, [Default] INTEGER); INSERT INTO tblGrbOmzet VALUES (8000, 1)",
            "CREATE TABLE tblGrbBTWs (BTW_id INTEGER, [Default] INTEGER); INSERT INTO tblGrbBTWs VALUES (1500, 1)",
            "CREATE TABLE tblEntiteiten (ID INTEGER, Entiteit TEXT, chkIsDefault INTEGER); INSERT INTO tblEntiteiten VALUES (1, 'Kantoor', 1)"}

        ''' <summary>The tables that the HRM windows read while they are made.</summary>
        Friend Shared ReadOnly ObviTraTabellen As String() = {
            "CREATE TABLE Systeem (ID INTEGER, VakantieCode TEXT, ATVCode TEXT, BijzonderCode TEXT, StudieCode TEXT, ZiekteCode TEXT, FeestCode TEXT); INSERT INTO Systeem (ID) VALUES (1)",
            "CREATE TABLE tblPersoneelEigen (PersoonID INTEGER, PersoneelsId TEXT, NaamPersoneel TEXT, Inlognaam TEXT, DatumUitDienst TEXT, DatumOverlijden TEXT, VerlofVerantw INTEGER)",
            "INSERT INTO tblPersoneelEigen (PersoonID, PersoneelsId, NaamPersoneel, Inlognaam) VALUES (0, 'JDV', 'J. de Vries', 'jdv')",
            "CREATE TABLE tblPersoneelEigenVerlofAanvragen (ID INTEGER, PersoonID INTEGER, Afgehandeld INTEGER)"}

        <Fact>
        Public Sub FacturenExport()
            Assert.Null(Maak("BRANODEX-FlameFacturenExport", "FenriRaFacturenExport.Application", "FenriRaFacturenExport.InvoiceExportWindow",
                             FacturenExportTabellen))
        End Sub

        ''' <summary>frmKrediet2009 … frmKrediet2017: one window per year.</summary>
        <Fact>
        Public Sub Krediet()
            For Each venster In {"BalanceSheetNotesWindow4", "AnnualReportWindow", "CreditReportWindow4", "BalanceSheetNotesWindow3", "CreditReportWindow3",
                                 "CreditReportWindow2", "BalanceSheetNotesWindow2", "CreditReportWindow", "BalanceSheetNotesWindow"}
                Assert.Null(Maak("BRANODEX-CalnoTec", "FenriRaKrediet.Application", "FenriRaKrediet." & venster, Systeem))
            Next
        End Sub

        <Fact>
        Public Sub Omzetbelasting()
            Assert.Null(Maak("BRANODEX-FlameOmzetbelasting", "FenriRaOmzetbelasting.Application", "FenriRaOmzetbelasting.VatReturnWindow", Systeem))
        End Sub

        ''' <summary>The update window reads the licence file, which the installer's start has checked before.</summary>
        <Fact>
        Public Sub Installer()
            Gestopt(Maak("PM-InstallerR9", "PM_Installer9.App", "PM_Installer9.UpdateManagerWindow", Systeem), "LicenseInitializationException", "AanvinkenUpdateProgrammas")
        End Sub

        ''' <summary>The dossier window sets the width of its grid's first column.</summary>
        <Fact>
        Public Sub Dossier()
            Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dossier" & Guid.NewGuid.ToString("N"))).FullName
            Gestopt(Maak("GalmeRen", "GalmeRen.App", "GalmeRen.frmRelatieDossier", {"DigitaalDossier", map},
                         Systeem, "CREATE TABLE tblExplFoldersParent (ID INTEGER, Omschrijving TEXT); INSERT INTO tblExplFoldersParent VALUES (1, 'Klant'), (2, 'Jaar')"),
                    "NotSupportedException", "optShowBestandenLijstJa_Click")
        End Sub

        ''' <summary>The overview ends with the registration of documents, whose model reads SQL Server.</summary>
        <Fact>
        Public Sub MailModule()
            Gestopt(Maak("FenriRaMailModule", "FenriRaMailModule.App", "FenriRaMailModule.DocumentRegistrationOverview", Systeem), "EntityException", "InitializeDocumentRegistration")
        End Sub

        ''' <summary>The windows come from the program's own choice (App.StartVenster); frmVerlof opens the card on its leave tab.</summary>
        <Fact>
        Public Sub ObviTra()
            Dim app As Type = Assembly.Load("ObviTra").GetType("ObviTra.App", True)
            For Each naam In {"frmPersoneelsKaart", "frmVerlof", "frmPersoneelsLijst", "frmToDo", "frmGebruikers"}
                app.GetProperty("sStartTAB").SetValue(Nothing, If(naam = "frmVerlof", "3", ""))
                Assert.Null(Maak("ObviTra", "ObviTra.App", CType(app.GetMethod("StartVenster").Invoke(Nothing, {naam}), Type).FullName,
                                 ObviTraTabellen))
            Next
        End Sub

        ''' <summary>Its first list of legal forms is a union ordered by a column of a table, which SQLite refuses.</summary>
        <Fact>
        Public Sub Relaties()
            Gestopt(Maak("FenriRaRelaties", "FenriRaRelaties.App", "FenriRaRelaties.RelatieReportWindow", Systeem), "NullReferenceException", "VulComboRechtsvormen")
        End Sub

        <Fact>
        Public Sub SpecOps()
            Assert.Null(Maak("FenriRaSpecOps", "FenriRaSpecOps.App", "FenriRaSpecOps.SpecOpsWindow", Systeem))
        End Sub

        ''' <summary>The planning's weeks and the appointments' years are read with SQL Server's CONVERT and YEAR.</summary>
        <Fact>
        Public Sub Uren()
            For Each venster In {"UrenRegistratieWindow", "TimeRegistrationWindow", "DayApprovalWindow", "ProductiviteitsOverzichtForm", "TariffRecalcWindow"}
                Assert.Null(Maak("FenriRaUren", "FenriRaUren.App", "FenriRaUren." & venster, Systeem))
            Next
            Gestopt(Maak("FenriRaUren", "FenriRaUren.App", "FenriRaUren.MijnPlanningWindow", Systeem), "NullReferenceException", "VulWekenLijst")
            Gestopt(Maak("FenriRaUren", "FenriRaUren.App", "FenriRaUren.AppointmentControlWindow", Systeem), "NullReferenceException", "VulJaarLijst")
        End Sub

        <Fact>
        Public Sub Voortgang()
            For Each venster In {"ProgressWindow", "ProgressWindow2", "ProgressReportWindow"}
                Assert.Null(Maak("FenriRaVoortgang", "FenriRaVoortgang.App", "FenriRaVoortgang." & venster, Systeem,
                                 "CREATE TABLE tblWerkcodes (Werkcode TEXT, Omschrijving TEXT, WerkcodegroepID INTEGER, Direct INTEGER, Indirect INTEGER)",
                                 "CREATE TABLE tblWerkcodegroepen (ID INTEGER, Naam TEXT, IsPlandatum INTEGER)",
                                 "CREATE TABLE tblVoortgangsControle (ID INTEGER, Werkcode TEXT)",
                                 "CREATE TABLE tblVoortgangsControleSjablonen (SjabloonID INTEGER, SjabloonNaam TEXT)",
                                 "CREATE TABLE tblProgress (ID INTEGER, Werkzaamheid TEXT, RelatieID INTEGER, Jaar INTEGER)"))
            Next
        End Sub

        <Fact>
        Public Sub EvvoZa()
            For Each venster In {"AuditPlanWindow", "SelectiesWindow"}
                Assert.Null(Maak("EvvoZa", "EvvoZa.App", "EvvoZa." & venster, Systeem))
            Next
        End Sub

        ''' <summary>The making stopped with that exception, thrown in that step of the window (not before it).</summary>
        Private Shared Sub Gestopt(fout As Exception, soort As String, stap As String)
            Assert.NotNull(fout)
            Assert.True(fout.GetType().Name = soort AndAlso fout.StackTrace.Contains("." & stap & " "), fout.ToString())
        End Sub

        Private Shared Function Maak(programma As String, app As String, venster As String, ParamArray sql As String()) As Exception
            Return Maak(programma, app, venster, New String() {}, sql)
        End Function

        Private Shared Function Maak(programma As String, app As String, venster As String, server As String(), ParamArray sql As String()) As Exception
            Return Maak(programma, app, venster, server, Nothing, sql)
        End Function

        ''' <summary>
        ''' Makes the program's application and then the window, with the settings of the sandbox (the server's settings
        ''' plus the given key, value pairs) and a fresh SQLite database, and hands the window to daarna while those
        ''' settings hold; gives what the making threw, or Nothing.
        ''' </summary>
        Friend Shared Function Maak(programma As String, app As String, venster As String, server As String(), daarna As Action(Of Object), ParamArray sql As String()) As Exception
            Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "startvenster" & Guid.NewGuid.ToString("N"))).FullName
            Schrijf(Path.Combine(Directory.CreateDirectory(Path.Combine(map, "machine")).FullName, "MachineInstellingen.xml"),
                    "ServerPath", Path.Combine(map, "server"), "UserPath", Path.Combine(map, "user"))
            Schrijf(Path.Combine(Directory.CreateDirectory(Path.Combine(map, "server")).FullName, "ServerInstellingen.xml"),
                    {"DataBase.Server", "localhost", "DataBase.Naam", "PM", "DataBase.IsTrusted", "True", "Database.ConnectTimeout", "1"}.Concat(server).ToArray())
            Schrijf(Path.Combine(Directory.CreateDirectory(Path.Combine(map, "user")).FullName, "GebruikersInstellingen.xml"))
            Using sleutel As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\WelraLor")
                sleutel.SetValue("MachineInstellingen", Path.Combine(map, "machine"))
            End Using
            ' The settings of the other tests come back afterwards as they were.
            Dim huidig As FieldInfo = GetType(BRANODEX.Configuration.ConfigService).GetField("_current", BindingFlags.NonPublic Or BindingFlags.Static)
            Dim eerder As Object = huidig.GetValue(Nothing)
            BRANODEX.Configuration.ConfigService.ReloadCurrent()
            Try
                Dim verbinding As String = "Driver=SQLite3;Database=" & Path.Combine(map, "pm.db")
                GetType(BRANODEX.Configuration.ConfigService).GetField("_odbcConnectionString", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(BRANODEX.Configuration.ConfigService.Current, verbinding)
                Using db As New Odbc.OdbcConnection(verbinding)
                    db.Open()
                    BeschrijfSchema(db)
                    For Each opdracht In sql
                        For Each deel In opdracht.Split(";"c)
                            Using cmd As New Odbc.OdbcCommand(deel, db)
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                    Next
                End Using
                Dim programmaAssembly As Assembly = Assembly.Load(programma)
                Activator.CreateInstance(programmaAssembly.GetType(app, True))
                Dim gemaakt As Object = Activator.CreateInstance(programmaAssembly.GetType(venster, True))
                If daarna IsNot Nothing Then daarna(gemaakt)
                Return Nothing
            Catch ex As TargetInvocationException
                Return ex.InnerException
            Finally
                Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\WelraLor", False)
                huidig.SetValue(Nothing, eerder)
            End Try
        End Function

        Private Shared Sub Schrijf(bestand As String, ParamArray sleutelsEnWaarden As String())
            Dim xml As New StringBuilder("<configuration><appSettings>")
            For i As Integer = 0 To sleutelsEnWaarden.Length - 1 Step 2
                xml.AppendFormat("<add key=""{0}"" value=""{1}""/>", sleutelsEnWaarden(i), Global.System.Security.SecurityElement.Escape(sleutelsEnWaarden(i + 1)))
            Next
            File.WriteAllText(bestand, xml.Append("</appSettings></configuration>").ToString())
        End Sub

        ''' <summary>
        ''' Mono's ODBC lacks the description of the schema collections (its metadata XML), so DataBase's TableExists and
        ''' ColumnExists can't ask for tables and columns; the connection's pool gets a description of those two
        ''' collections, which ODBC's SQLTables and SQLColumns fill.
        ''' </summary>
        Private Shared Sub BeschrijfSchema(db As Odbc.OdbcConnection)
            Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
            Dim xml As New StringBuilder("<NewDataSet>")
            For Each collectie In {"MetaDataCollections:0:DataTable", "Restrictions:0:DataTable", "Tables:3:PrepareCollection", "Columns:4:PrepareCollection"}
                Dim d = collectie.Split(":"c)
                xml.AppendFormat("<MetaDataCollections><CollectionName>{0}</CollectionName><NumberOfRestrictions>{1}</NumberOfRestrictions><NumberOfIdentifierParts>{1}</NumberOfIdentifierParts><PopulationMechanism>{2}</PopulationMechanism></MetaDataCollections>", d(0), d(1), d(2))
            Next
            For Each collectie In {"Tables", "Columns"}
                For Each beperking In {"Catalog", "Owner", "Table", "Column"}.Take(If(collectie = "Tables", 3, 4)).Select(Function(b, i) New With {b, .Nr = i + 1})
                    xml.AppendFormat("<Restrictions><CollectionName>{0}</CollectionName><RestrictionName>{1}</RestrictionName><RestrictionNumber>{2}</RestrictionNumber></Restrictions>", collectie, beperking.b, beperking.Nr)
                Next
            Next
            Dim fabriek As Object = Activator.CreateInstance(GetType(Odbc.OdbcConnection).Assembly.GetType("System.Data.Odbc.OdbcMetaDataFactory"), Alles, Nothing,
                                                             {New MemoryStream(Encoding.UTF8.GetBytes(xml.Append("</NewDataSet>").ToString())), "1", "1", db}, Nothing)
            Dim pool As Object = GetType(Odbc.OdbcConnection).GetProperty("PoolGroup", Alles).GetValue(db)
            pool.GetType().GetProperty("MetaDataFactory", Alles).SetValue(pool, fabriek)
        End Sub

    End Class

End Namespace
