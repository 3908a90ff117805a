Imports System.Data
Imports FenriRaFacturenExport
Imports Xunit

Namespace FacturenExport

    ''' <summary>
    ''' What happens around the export files: the approved selection made ready (line numbers, default ledgers),
    ''' the settings of a package saved, and after the export the batch written and the invoices stamped.
    ''' </summary>
    Public Class VerwerkingTests
        Inherits NederlandseTest

        <Fact>
        Public Sub FiatterenNummertDeRegelsPerFactuurEnVultAlleenLegeGrootboeken()
            Dim v As New ExportVenster(FinancieelPakket.Unimano)
            v.Facturen(ExportBestandenTests.Regels)
            v.Zet("iVervaltermijn", 30)

            Assert.True(v.Roep("ActualiseerInstellingenPMdtExport", True))

            Dim export As DataTable = v.Lees("PMdtExport")
            Assert.Equal({"1 8000 1300 14-04-2024", "2 8000 1300 14-04-2024", "1 8010 1300 02-05-2024"},
                         export.Rows.Cast(Of DataRow).Select(Function(r) r("Regelnummer") & " " & r("SubGrootboekOmzet") & " " & r("KopGrootboekDebiteuren") & " " & r("VervaldatumFactuur")))
            Assert.Equal({"2024001", "2024002"}, CType(v.Lees("virtualPMdtFacturen"), DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
            Assert.Equal(2, v.Lees("iFactuurAantal"))
        End Sub

        <Fact>
        Public Sub NaDeExportKrijgtDeBatchEenRegelEnDragenDeFacturenHaarNummer()
            Dim v As New ExportVenster(FinancieelPakket.Unimano,
                "CREATE TABLE tblFinPakket (Finpak_id INT, Finpakket VARCHAR(20))", "INSERT INTO tblFinPakket VALUES (45, 'UNIT4')",
                "CREATE TABLE tblExportBatch (id INTEGER PRIMARY KEY, Descr VARCHAR(80), FileName VARCHAR(80), FilePath VARCHAR(200), TotalNetto VARCHAR(20), " &
                "TotalBTW VARCHAR(20), TotalBruto VARCHAR(20), Employee INT, InvoiceCount INT, DateTime VARCHAR(20) DEFAULT '2024-04-05 10:30:00')",
                "CREATE TABLE tblFacturen (Factuurnummer VARCHAR(20), ExportDatum VARCHAR(30), ExportBatchID INT)",
                "INSERT INTO tblFacturen VALUES ('2024001', NULL, NULL)", "INSERT INTO tblFacturen VALUES ('2024002', NULL, NULL)", "INSERT INTO tblFacturen VALUES ('2024003', NULL, NULL)")
            v.Facturen(ExportBestandenTests.Regels)
            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Zet("sVolledigBestand", "UNIT4_20240405_1030.csv") : v.Zet("sPadExport", v.Map)
            v.KenKolommen("tblExportBatch", "Descr:varchar", "FileName:varchar", "FilePath:varchar", "TotalNetto:varchar", "TotalBTW:varchar", "TotalBruto:varchar", "Employee:int", "InvoiceCount:int")
            v.KenKolommen("tblFacturen", "ExportDatum:varchar", "ExportBatchID:int", "Factuurnummer:varchar")
            GetType(clsFuncties).Assembly.GetType("FenriRaFacturenExport.Application").GetProperty("PersoonID").SetValue(Nothing, 7L)

            v.Roep("UpdateBatchInfo")
            v.Roep("SetFactuurMarkers")

            Dim batch As DataRow = v.Db.GetRecord("SELECT * FROM tblExportBatch")
            Assert.Equal({"Export PM-Record d.d. " & Date.Today.ToString("dd-MM-yyyy") & " naar UNIT4", "UNIT4_20240405_1030.csv", "7", "2", "-"},
                         {batch("Descr"), batch("FileName"), batch("Employee").ToString, batch("InvoiceCount").ToString, batch("TotalNetto")})
            Dim facturen As New DataTable
            v.Db.GetData("SELECT Factuurnummer, ExportBatchID, ExportDatum FROM tblFacturen ORDER BY Factuurnummer", facturen)
            Assert.Equal({"2024001 1 True", "2024002 1 True", "2024003  False"},
                         facturen.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1).ToString & " " & (r(2).ToString <> "" AndAlso CDate(r(2)) = #4/5/2024 10:30:00 AM#)))

            ' A repeated export rewrites the file name on the same batch only.
            v.Zet("blnExportDone", True) : v.Zet("sVolledigBestand", "UNIT4_20240405_1031.csv")
            v.KenKolommen("tblExportBatch", "id:int")
            v.Roep("UpdateBatchInfo")
            Assert.Equal("UNIT4_20240405_1031.csv 1", v.Db.GetValue("FileName", "tblExportBatch") & " " & v.Db.GetCount("tblExportBatch"))
        End Sub

        <Fact>
        Public Sub InstellingenWordenPerPakketOpgeslagenEnEenOngeldigAantalPeriodenSlaatNietsOp()
            Dim v As New ExportVenster(FinancieelPakket.PMModules,
                "CREATE TABLE tblFinPakket (Finpak_id INT, DagboekCode VARCHAR(10), DagboekNr INT, VervalDagen INT, PeriodePerFactuur INT, NettoImport INT, Periode INT, " &
                "Omschrijving VARCHAR(40), ExtraOmschrijvingPerFactuur INT, Administratiecode VARCHAR(10), Importeur VARCHAR(10), Bestandsnaam VARCHAR(40), PadExport VARCHAR(200), DebiteurGegevens INT)",
                "INSERT INTO tblFinPakket (Finpak_id, DagboekCode) VALUES (42, 'OUD')", "INSERT INTO tblFinPakket (Finpak_id, DagboekCode) VALUES (45, 'OUD')")
            v.KenKolommen("tblFinPakket", "DagboekCode:varchar", "DagboekNr:int", "VervalDagen:int", "PeriodePerFactuur:bit", "NettoImport:bit", "Periode:int", "Omschrijving:varchar",
                          "ExtraOmschrijvingPerFactuur:int", "Administratiecode:varchar", "Importeur:varchar", "Bestandsnaam:varchar", "PadExport:varchar", "DebiteurGegevens:bit", "Finpak_id:int")
            For Each veld In {("sDagboekcode", "VRK"), ("sDagboeknummer", "7a"), ("sOmschrijving", "Facturen"), ("sBestandsnaam", "TWF"), ("sPadExport", v.Map),
                              ("sAdministratiecode", ""), ("sImporteur", ""), ("sAantalPerioden", "dertien")}
                v.Zet(veld.Item1, veld.Item2)
            Next
            v.Zet("iVervaltermijn", 30) : v.Zet("bBoekperiodePerFactuur", True) : v.Zet("iExtraOmschrijvingPerFactuur", 5) : v.Zet("bDebiteurGegevens", True)

            Assert.Throws(Of InvalidCastException)(Sub() v.Roep("OpslaanInstellingen"))
            Assert.Equal("OUD", v.Db.GetValue("DagboekCode", "tblFinPakket", "Finpak_id = 42"))

            v.Zet("sAantalPerioden", "13")
            v.Roep("OpslaanInstellingen")

            Dim pakket As DataRow = v.Db.GetRecord("SELECT * FROM tblFinPakket WHERE Finpak_id = 42")
            Assert.Equal({"VRK", "", "30", "1", "0", "13", "Facturen", "5", "TWF", v.Map, "1"},
                         {"DagboekCode", "DagboekNr", "VervalDagen", "PeriodePerFactuur", "NettoImport", "Periode", "Omschrijving", "ExtraOmschrijvingPerFactuur",
                          "Bestandsnaam", "PadExport", "DebiteurGegevens"}.Select(Function(k) pakket(k).ToString))
            ' GetRecord, as the Fakturering update leaves the connection open under Mono (no schema: TableExists fails).
            Assert.Equal("OUD", v.Db.GetRecord("SELECT DagboekCode FROM tblFinPakket WHERE Finpak_id = 45")(0))
        End Sub

        <Fact>
        Public Sub DebiteurbestandVraagtElkeRelatieEenKeerOpPerReeksOpeenvolgendeRegels()
            Dim v As New ExportVenster(FinancieelPakket.YukiYuki)
            v.Facturen(ExportBestandenTests.Regels)
            Dim export As DataTable = v.Lees("PMdtExport")
            export.Rows(1)("RelatieID") = export.Rows(0)("RelatieID")

            v.Roep("VulDebiteurArray")

            Assert.StartsWith(" SELECT tblNAW.RelatieID , Klanten.KlantNr AS Debiteurnummer", v.Db.Statement)
            Assert.EndsWith(") AS AdresRelaties ON AdresRelaties.RelatieID = tblNAW.RelatieID WHERE tblNAW.RelatieID in (100, 102)", v.Db.Statement)
        End Sub

    End Class

End Namespace
