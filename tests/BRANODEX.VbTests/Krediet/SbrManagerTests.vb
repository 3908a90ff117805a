Imports System.IO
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
        ''' Stands in for SBR Manager under the name the window looks for (it builds the path with a backslash): writes
        ''' the command line it gets, keeps the mapping of the -m file, and leaves the file of the given kind next to the -x
        ''' file (under MONO_IOMAP where .NET looks for it: the backslash as a folder separator).
        ''' </summary>
        Private Shared Function Verzend(zet As Action(Of String, Object), roep As Action, soort As String) As (Regel As String, Mapping As String)
            Dim naam = "sbr" & Guid.NewGuid.ToString("N") & ".exe", uitvoer = Path.GetTempFileName()
            Dim map = Path.GetDirectoryName(GetType(clsFuncties).Assembly.Location)
            Dim namen = {map & "\" & naam, Path.Combine(map, naam)}
            For Each n In namen
                File.WriteAllText(n, "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" > '" & uitvoer & "'" & vbLf &
                                  "while [ $# -gt 1 ]; do if [ ""$1"" = -x ]; then f=""${2%???}" & soort & """; [ -n ""$MONO_IOMAP"" ] && f=$(printf %s ""$f"" | tr '\\' /); : > ""$f""; fi; " &
                                  "if [ ""$1"" = -m ]; then m=""$2""; [ -n ""$MONO_IOMAP"" ] && m=$(printf %s ""$m"" | tr '\\' /); cp ""$m"" '" & uitvoer & ".map' 2>/dev/null; fi; shift; done" & vbLf)
                Process.Start("chmod", "+x """ & n & """").WaitForExit()
            Next
            zet("sBestandsnaamSBRManager", naam) : zet("iActieveRapportage", 7) : zet("bGecontroleerd", True) : zet("sBerichtsoortSBRManager", "ABNAMRO_kred")
            zet("sActieveRechtsvorm", "Besloten vennootschap") : zet("sActieveGrondslagType", "Commercieel") : zet("sInstanceXSD_R_C", "kl-comm.xsd")
            Try
                roep()
                Dim regel = File.ReadAllText(uitvoer).Trim()
                File.Delete(regel.Substring(regel.IndexOf(" -x ") + 4, regel.IndexOf(" -b ") - regel.IndexOf(" -x ") - 7) & soort)
                Return (regel, If(File.Exists(uitvoer & ".map"), File.ReadAllText(uitvoer & ".map"), ""))
            Finally
                Array.ForEach(namen, AddressOf File.Delete) : File.Delete(uitvoer) : File.Delete(uitvoer & ".map")
            End Try
        End Function

        ''' <summary>
        ''' 2013 and 2014 hand over the year's mapping of the data file's codes to the taxonomy (-m); a report is marked
        ''' sent when SBR Manager made the .xbrl.
        ''' </summary>
        <Theory>
        <InlineData("CreditReportWindow3", 2013, "_pmDatabase", "Vennootschappelijk", "xbrl")>
        <InlineData("CreditReportWindow2", 2014, "_database", "Enkelvoudig", "log")>
        Public Sub VerzendenMetMapbestand(naam As String, jaar As Integer, db As String, type As String, soort As String)
            Dim v As New CreditReportWindow3.Jaarvenster(naam, jaar)
            v.Databestand(jaar)
            v.Db(db, "CREATE TABLE tblXbrlRapportage (RapportID INT, Data TEXT, VorigePeriodeOpnemen BIT, Gecontroleerd BIT, Verzonden BIT, VerzondenDoor INT, VerzendDatum DATETIME)",
                 "INSERT INTO tblXbrlRapportage (RapportID) VALUES (7)")
            v.Kolommen("tblXbrlRapportage", "RapportID:int", "Data:text", "VorigePeriodeOpnemen:bit", "Gecontroleerd:bit", "Verzonden:bit", "VerzondenDoor:int", "VerzendDatum:datetime")
            v.Zet("sActieveJaarrekeningType", type)
            Dim sbr = Verzend(AddressOf v.Zet, Sub() v.Roep("cmdVerzenden_Click", Nothing, Nothing), soort)
            Dim regel = sbr.Regel

            Assert.Contains("<Element AccountCode=""Goodwill"" Concept=""bd-i:Goodwill"" />", sbr.Mapping)
            Assert.Contains("<Tuple AccountCode=""RentContractsSpecification"" Concept=""bd-t:RentContractsSpecification"" />", sbr.Mapping)
            Assert.Matches("^-m .*BRANODEX-Map\.xml -t kl-comm\.xsd -p KvKBedrijf=12345678\|.*\|Verslagjaar=" & jaar & "\|.* -x .*BRANODEX-Krediet_\d{4}\.xml -b ABNAMRO_kred$", regel)
            Assert.Equal(soort = "xbrl", CBool(v.Lees("bVerzonden")))
            Assert.Equal(soort = "xbrl", CType(v.Lees(db), BRANODEX.DataBase).GetValue("Verzonden", "tblXbrlRapportage", "RapportID=7") IsNot DBNull.Value)
        End Sub

        ''' <summary>2015 and 2016 hand over no map file; a report that SBR Manager refused (.log) stays unsent.</summary>
        <Theory>
        <InlineData("BalanceSheetNotesWindow2", 2015, "_database")>
        <InlineData("CreditReportWindow", 2016, "PMdb")>
        Public Sub VerzendenZonderMapbestand(naam As String, jaar As Integer, db As String)
            Dim v As New Vensters2015en2016.Jaarvenster(naam, jaar)
            v.Db(db) : v.Zet("sActieveJaarrekeningType", "Enkelvoudig") : v.Rij("Krediet")
            Dim alg = v.Rij("Algemeen") : alg("venjbw2i_ChamberOfCommerceRegistrationNumber") = "12345678"
            alg("StartDateForFinancialPeriod") = New Date(jaar, 1, 1) : alg("EndDateForFinancialPeriod") = New Date(jaar, 12, 31)
            v.Lees("txtStartDateForFinancialPeriod").SelectedDate = alg("StartDateForFinancialPeriod") : v.Lees("txtEndDateForFinancialPeriod").SelectedDate = alg("EndDateForFinancialPeriod")
            Dim regel = Verzend(AddressOf v.Zet, Sub() v.Roep("cmdVerzenden_Click", Nothing, Nothing), "log").Regel

            Assert.Matches("^-m  -t kl-comm\.xsd -p KvKBedrijf=12345678\|.*\|Verslagjaar=" & jaar & "\|.* -x .*PM-Krediet_\d{4}\.xml -b ABNAMRO_kred$", regel)
            Assert.False(CBool(v.Lees("bVerzonden")))
        End Sub

    End Class

End Namespace
