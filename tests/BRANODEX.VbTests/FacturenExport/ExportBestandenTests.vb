Imports System.IO
Imports System.Xml.Linq
Imports FenriRaFacturenExport
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

Namespace FacturenExport

    ''' <summary>
    ''' The export files, written as ExportFacturen writes them once the approved invoices are in PMdtExport: the
    ''' package's notation first (ActualiseerInstellingenPMdtExport), then its file.
    ''' </summary>
    Public Class ExportBestandenTests
        Inherits NederlandseTest

        Friend Shared ReadOnly Regels As Object()() = {
            New Object() {"2024001", "15-03-2024", "D100", "JANSEN", "Jansen BV", "Advies", 100D, 21D, ""},
            New Object() {"2024001", "15-03-2024", "D100", "JANSEN", "Jansen BV", "Boeken", 50D, 9D, ""},
            New Object() {"2024002", "02-04-2024", "D200", "PIET", "Piet & Co", "Advies", 200D, 21D, "8010"}}

        Private Shared Function Venster(pakket As FinancieelPakket, Optional dagboek As String = "VK") As ExportVenster
            Dim v As New ExportVenster(pakket)
            v.Facturen(Regels)
            v.Zet("sDagboekcode", dagboek) : v.Zet("bBoekperiodePerFactuur", True)
            Return v
        End Function

        <Fact>
        Public Sub Unit4CsvHeeftEenKopregelEnPerFactuurEenRegelMetKommabedragen()
            Dim v = Venster(FinancieelPakket.Unimano)
            v.Zet("sOmschrijving", "Honorarium, maart") : v.Zet("iExtraOmschrijvingPerFactuur", 1) : v.Zet("iMaxLengteOmschrijving", 30)
            Dim bestand As String = Path.Combine(v.Map, "UNIT4.csv")

            Assert.True(v.Roep("ActualiseerInstellingenPMdtExport", True))
            v.Roep("VulExportArray", True)
            v.Roep("WriteToCSV", v.Lees("sExportArray"), bestand)

            Assert.Equal({"factnr;factdatum;grootboek;btw code;btw bedrag;bedrag exclusief;bedrag inclusief;debnr;periode;omschrijving",
                          "2024001;15-03-2024;8000;V21;25,50;150,00;175,50;D100;3;Honorarium - maart 2024001",
                          "2024002;02-04-2024;8000;V21;42,00;200,00;242,00;D200;4;Honorarium - maart 2024002"}, File.ReadAllLines(bestand))
        End Sub

        <Fact>
        Public Sub KingXmlBoektBrutoOpDeDebiteurEnNettoMetBtwOpDeOmzet()
            Dim v = Venster(FinancieelPakket.Multivers)
            v.Zet("sOmschrijving", "Facturen maart") : v.Zet("sVolledigPad", Path.Combine(v.Map, "king.xml"))

            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Roep("ExportKingXML")

            Dim gang As XElement = XDocument.Load(Path.Combine(v.Map, "king.xml")).Root.Element("BOEKINGSGANGEN").Element("BOEKINGSGANG")
            Assert.Equal("Facturen maart", gang.Element("BG_OMSCHRIJVING").Value)
            Dim regels = gang.Element("JOURNAALPOSTEN").Elements("JOURNAALPOST").First().Element("JOURNAALREGELS").Elements().ToList()
            Assert.Equal({"001 D100 DEB 175.50", "002 8000 CRED 100.00", "003 8000 CRED 50.00"},
                         regels.Select(Function(r) r.Element("JR_VOLGNUMMER").Value & " " & r.Element("JR_REKENINGNUMMER").Value & " " &
                                                   r.Element("JR_BOEKZIJDE").Value & " " & r.Element("JR_VALUTABEDRAG").Value))
            Assert.Equal({"2024-03-15", "2024-03-29"}, {regels(0).Element("JR_FACTUURDATUM").Value, regels(0).Element("JR_VERVALDATUM").Value})
            Assert.Equal("V9 4.50", regels(2).Element("HULPREKENING").Element("HULP_BTWCODE").Value & " " & regels(2).Element("HULPREKENING").Element("HULP_VALUTABEDRAG").Value)
            Assert.Equal(2, gang.Element("JOURNAALPOSTEN").Elements("JOURNAALPOST").Count)
        End Sub

        <Fact>
        Public Sub ExactOnlineXmlSluitElkeFactuurAfMetBtwRegelsPerCode()
            Dim v = Venster(FinancieelPakket.ExactOnline, "70")
            v.Zet("sVolledigPad", Path.Combine(v.Map, "eol.xml"))

            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Roep("ExportExactOnlineXML")

            Dim boeking As XElement = XDocument.Load(Path.Combine(v.Map, "eol.xml")).Root.Element("GLTransactions").Elements("GLTransaction").First()
            Assert.Equal("70", boeking.Element("Journal").Attribute("code").Value)
            Dim regels = boeking.Elements("GLTransactionLine").ToList()
            Assert.Equal({"0 1300 175.50", "1 8000 100.00", "2 8000 50.00", "9999 1500 21.00", "9999 1500 4.50"},
                         regels.Select(Function(r) r.Attribute("line").Value & " " & r.Element("GLAccount").Attribute("code").Value & " " & r.Element("Amount").Element("Value").Value))
            Assert.Equal({"V21", "V9"}, regels.Skip(3).Select(Function(r) r.Element("Amount").Element("VAT").Attribute("code").Value))
            Assert.Equal("2024-03-15", regels(0).Element("Date").Value)
        End Sub

        <Fact>
        Public Sub TwinfieldXmlGeeftPeriodeJaarMaandEnDatumsZonderTekens()
            Dim v = Venster(FinancieelPakket.PMModules, "VRK")
            v.Zet("sVolledigPad", Path.Combine(v.Map, "twf.xml"))

            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Roep("ExportTwinfieldXML")

            Dim boeking As XElement = XDocument.Load(Path.Combine(v.Map, "twf.xml")).Root.Elements("transaction").First()
            Dim kop As XElement = boeking.Element("header")
            Assert.Equal({"VRK", "20240315", "2024/03", "20240329"}, {kop.Element("code").Value, kop.Element("date").Value, kop.Element("period").Value, kop.Element("duedate").Value})
            Assert.Equal({"total 1300 D100 175.50 debit", "detail 8000  100.00 credit", "detail 8000  50.00 credit"},
                         boeking.Element("lines").Elements("line").Select(Function(l) l.Attribute("type").Value & " " & l.Element("dim1").Value & " " &
                                 l.Element("dim2")?.Value & " " & l.Element("value").Value & " " & l.Element("debitcredit").Value))
        End Sub

        <Fact>
        Public Sub YukiExcelZetSubregelsUitDeTabelEnKopregelsUitDeRegels()
            Dim v = Venster(FinancieelPakket.Yuki, "VRK")
            Dim kop As String = Path.Combine(v.Map, "Yuki_kop.xls"), sub1 As String = Path.Combine(v.Map, "Yuki_sub.xls")

            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Roep("WriteToExcel", sub1, "Dagboek|Boekingcode|Factuurnummer|Bedrag|BTWcode|GrbNrOmzet", "Subregels", "|", Nothing,
                   v.Lees("PMdtGroupedByOmzetGrootboekEnBTWCode"), Nothing, "Dagboekcode|Boekingcode|Factuurnummer|SomBruto|BTWCode|GrbNrOmzet", 1, -1, "Factuurnummer", -1)
            v.Roep("VulExportArray", True)
            v.Roep("WriteToExcel", kop, "Dagboek|Boekingcode|Factuurnummer|Omschrijving|Periode|Datum|Relatiecode", "Kopregels", "|", v.Lees("sExportArray"),
                   Nothing, Nothing, "", 1, -1, "Factuurnummer", -1)

            Dim subregels As Excel.Worksheet = CType(New Excel.Application().Workbooks.Open(sub1).Sheets(1), Excel.Worksheet)
            Assert.Equal({"Dagboek", "VRK", "VRK", "VRK"}, {1, 2, 3, 4}.Select(Function(r) subregels.Cells(r, 1).Value2.ToString))
            Assert.Equal({"2", "2024002", "242", "V21", "8010"}, {2, 3, 4, 5, 6}.Select(Function(c) subregels.Cells(4, c).Value2.ToString))
            Dim kopregels As Excel.Worksheet = CType(New Excel.Application().Workbooks.Open(kop).Sheets(1), Excel.Worksheet)
            Assert.Equal("Kopregels", kopregels.Name)
            Assert.Equal({"VRK", "1", "2024001", "", "3"}, {1, 2, 3, 4, 5}.Select(Function(c) If(kopregels.Cells(2, c).Value2, "").ToString))
            Assert.Equal(New Date(2024, 3, 15).ToOADate, kopregels.Cells(2, 6).Value2)
        End Sub

        <Fact>
        Public Sub CashRegelsGevenBedragenInCentenEnAlleenBtwRegelsEen305()
            Dim v = Venster(FinancieelPakket.AccountView, "VF")
            v.Zet("iOmrekenfactorFactuur", -1)

            v.Roep("ActualiseerInstellingenPMdtExport", True)
            v.Roep("VulExportArrayCash")

            Const Kop As String = "301|301=2403|302=240315|303=2024001|901=VF|"
            Assert.Equal({Kop & "201=1300|101=D100|309=2024001|306=|307=17550", Kop & "201=8000|101=D100|309=2024001|306=|307=-15000",
                          Kop & "201=1500|101=D100|309=2024001|306=|307=-2550|305=-15000"}, CType(v.Lees("sExportArray"), String()).Take(3))
            Assert.Equal(6, CType(v.Lees("sExportArray"), String()).Length)
        End Sub

    End Class

End Namespace
