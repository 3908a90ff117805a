Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet

    ''' <summary>
    ''' Sending a checked report of 2013–2016 through SBR Manager (cmdVerzenden_Click): the report is saved, its data
    ''' file is built behind the progress window, SBR Manager is started with the command line the window builds, and
    ''' what it leaves next to the data file (.xbrl: sent, .log: refused) decides the report's state. One class, so
    ''' that the years do not share the temp files at the same time.
    ''' </summary>
    Public Class SbrManagerTests

        ''' <summary>
        ''' Stands in for SBR Manager's program under the name the window looks for (it builds the path with a backslash):
        ''' it hands the command line it gets to 017's command-line submission (NieuweAanleveringArgumenten, here in the
        ''' test's process: the submission itself reads the SBR licence), which leaves what the submission ended with next
        ''' to the data file (the instance it made, or its error); then the program ends. Notepad, with which the window
        ''' shows an error log, is a stand-in on the PATH that keeps the name of the file it was given.
        ''' </summary>
        Private Shared Function Verzend(zet As Action(Of String, Object), roep As Action, gelukt As Boolean) As (Regel As String, Mapping As String, Getoond As String)
            Dim naam = "sbr" & Guid.NewGuid.ToString("N") & ".exe", uitvoer = Path.GetTempFileName(), pad = Environment.GetEnvironmentVariable("PATH")
            Dim map = Path.GetDirectoryName(GetType(clsFuncties).Assembly.Location), kladblok = Directory.CreateDirectory(uitvoer & ".pad").FullName
            Dim namen = {map & "\" & naam, Path.Combine(map, naam), Path.Combine(kladblok, "notepad.exe")}
            For Each n In namen
                File.WriteAllText(n, "#!/bin/sh" & vbLf & If(n.EndsWith("notepad.exe"), "printf %s ""${1##*[/\\]}"" > '" & uitvoer & ".tmp'; mv '" & uitvoer & ".tmp' '" & uitvoer & ".getoond'",
                                  "printf '%s\n' ""$@"" > '" & uitvoer & ".tmp'; mv '" & uitvoer & ".tmp' '" & uitvoer & ".args'; while [ ! -e '" & uitvoer & ".klaar' ]; do sleep 0.1; done") & vbLf)
                Process.Start("chmod", "+x """ & n & """").WaitForExit()
            Next
            zet("sBestandsnaamSBRManager", naam) : zet("iActieveRapportage", 7) : zet("bGecontroleerd", True) : zet("sBerichtsoortSBRManager", "ABNAMRO_kred")
            zet("sActieveRechtsvorm", "Besloten vennootschap") : zet("sActieveGrondslagType", "Commercieel") : zet("sInstanceXSD_R_C", "kl-comm.xsd")
            Dim sbr = Task.Run(Function()
                                   Try
                                       SpinWait.SpinUntil(Function() File.Exists(uitvoer & ".args"), 60000)
                                       Dim a As Object = Assembly.Load("BRANODEX-SBRManager").GetType("BRANODEX.SBRManager.ViewModels.NieuweAanleveringArgumenten").
                                           GetMethod("Lees").Invoke(Nothing, {File.ReadAllLines(uitvoer & ".args")})
                                       a.SchrijfUitkomst(If(gelukt, Nothing, "Het SBR-bericht kon niet worden gemaakt."), If(gelukt, "<xbrli:xbrl/>", Nothing))
                                       Return a
                                   Finally
                                       File.WriteAllText(uitvoer & ".klaar", "")
                                   End Try
                               End Function)
            Try
                Environment.SetEnvironmentVariable("PATH", kladblok & Path.PathSeparator & pad)
                roep()
                Dim x As String = sbr.Result.DocumentBestand
                SpinWait.SpinUntil(Function() File.Exists(uitvoer & ".getoond"), If(gelukt, 0, 10000))
                File.Delete(x.Substring(0, x.Length - 3) & If(gelukt, "xbrl", "log"))
                Return (String.Join(" ", File.ReadAllLines(uitvoer & ".args")), sbr.Result.Mapping, If(File.Exists(uitvoer & ".getoond"), File.ReadAllText(uitvoer & ".getoond"), ""))
            Finally
                Environment.SetEnvironmentVariable("PATH", pad)
                Array.ForEach(namen, AddressOf File.Delete) : Directory.Delete(kladblok)
                Array.ForEach({"", ".args", ".klaar", ".getoond"}, Sub(f) File.Delete(uitvoer & f))
            End Try
        End Function

        ''' <summary>
        ''' 2013 and 2014 hand over the year's mapping of the data file's codes to the taxonomy (-m); a report is marked
        ''' sent when SBR Manager made the instance (.xbrl); when it could not (.log) it stays unsent and the log is shown.
        ''' </summary>
        <Theory>
        <InlineData("CreditReportWindow3", 2013, "_pmDatabase", "Vennootschappelijk", True)>
        <InlineData("CreditReportWindow2", 2014, "_database", "Enkelvoudig", False)>
        Public Sub VerzendenMetMapbestand(naam As String, jaar As Integer, db As String, type As String, gelukt As Boolean)
            Dim v As New CreditReportWindow3.Jaarvenster(naam, jaar)
            v.Databestand(jaar)
            v.Db(db, "CREATE TABLE tblXbrlRapportage (RapportID INT, Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT, Verzonden BIT, VerzondenDoor INT, VerzendDatum DATETIME)",
                 "INSERT INTO tblXbrlRapportage (RapportID) VALUES (7)")
            v.Kolommen("tblXbrlRapportage", "RapportID:int", "Data:text", "VorigePeriodeOpnemen:bit", "Gecontroleerd:bit", "Verzonden:bit", "VerzondenDoor:int", "VerzendDatum:datetime")
            v.Zet("sActieveJaarrekeningType", type)
            Dim sbr = Verzend(AddressOf v.Zet, Sub() v.Roep("cmdVerzenden_Click", Nothing, Nothing), gelukt)
            Dim regel = sbr.Regel

            Assert.Contains("<Element AccountCode=""Goodwill"" Concept=""bd-i:Goodwill"" />", sbr.Mapping)
            Assert.Contains("<Tuple AccountCode=""RentContractsSpecification"" Concept=""bd-t:RentContractsSpecification"" />", sbr.Mapping)
            Assert.Matches("^-m .*BRANODEX-Map\.xml -t kl-comm\.xsd -p KvKBedrijf=12345678\|.*\|Verslagjaar=" & jaar & "\|.* -x .*BRANODEX-Krediet_\d{4}\.xml -b ABNAMRO_kred$", regel)
            Assert.Matches(If(gelukt, "^$", "^BRANODEX-Krediet_\d{4}\.log$"), sbr.Getoond)
            Assert.Equal(gelukt, CBool(v.Lees("bVerzonden")))
            Assert.Equal(gelukt, CType(v.Lees(db), BRANODEX.DataBase).GetValue("Verzonden", "tblXbrlRapportage", "RapportID=7") IsNot DBNull.Value)
        End Sub

        ''' <summary>2015 and 2016 hand over no map file; a report that SBR Manager could not make (.log) stays unsent and its log is shown.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015, "_database")>
        <InlineData("CreditReportWindow", 2016, "PMdb")>
        Public Sub VerzendenZonderMapbestand(naam As String, jaar As Integer, db As String)
            Dim v As New Vensters2015en2016.Jaarvenster(naam, jaar)
            v.Db(db) : v.Zet("sActieveJaarrekeningType", "Enkelvoudig") : v.Rij("Krediet")
            Dim alg = v.Rij("Algemeen") : alg("venjbw2i_ChamberOfCommerceRegistrationNumber") = "12345678"
            alg("StartDateForFinancialPeriod") = New Date(jaar, 1, 1) : alg("EndDateForFinancialPeriod") = New Date(jaar, 12, 31)
            v.Lees("txtStartDateForFinancialPeriod").SelectedDate = alg("StartDateForFinancialPeriod") : v.Lees("txtEndDateForFinancialPeriod").SelectedDate = alg("EndDateForFinancialPeriod")
            Dim sbr = Verzend(AddressOf v.Zet, Sub() v.Roep("cmdVerzenden_Click", Nothing, Nothing), False), regel = sbr.Regel

            Assert.Matches("^-m  -t kl-comm\.xsd -p KvKBedrijf=12345678\|.*\|Verslagjaar=" & jaar & "\|.* -x .*PM-Krediet_\d{4}\.xml -b ABNAMRO_kred$", regel)
            Assert.Matches("^PM-Krediet_\d{4}\.log$", sbr.Getoond)
            Assert.False(CBool(v.Lees("bVerzonden")))
        End Sub

    End Class

End Namespace
