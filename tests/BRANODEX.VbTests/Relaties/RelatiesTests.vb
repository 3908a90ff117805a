Imports System.IO
Imports System.Reflection
Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace RelatiesTests

    ''' <summary>
    ''' RelatieReportWindow is a WPF window and does not load under Mono; its reports do. Each report
    ''' it loads takes its rows as "dsRelaties_tblRelaties", and the lists take the four parameters
    ''' clsFuncties sets.
    ''' </summary>
    Public Class RelatiesTests

        <Theory>
        <InlineData("rptAdresEtikettenZonderCP", "Bedrijfsnaam|varAdres|varPostcode|varPlaats", False)>
        <InlineData("rptAdresEtikettenMetCP", "Bedrijfsnaam|CPtav|varAdres|varPlaats", False)>
        <InlineData("rptAdresEtikettenAlleenCP", "CPtav|CPAdres|CPPostcode|CPPlaats", False)>
        <InlineData("rptAdressenA1", "Zoekcode|Bedrijfsnaam|KlantNr|varAdres", True)>
        <InlineData("rptBedrijfCPsTelefoonnummers", "BedrijfsNaam|CPVolledigeNaam|CPTelNrmobiel|CPEmailprive", True)>
        <InlineData("rpt77velden", "Klantnummer|E-mail 1 digitale factuur|Titel(s) voor|Telefoon privé", True)>
        <InlineData("rptAdressenDetailGegevensKlant", "BedrijfsNaam|Accountant|KvKNaam|FactuurPlaats", True)>
        <InlineData("rptAdressenOverzichtKlantenO2", "BedrijfsNaam|Accountant|Declarant|TelNr", True)>
        <InlineData("rptAdressenOverzichtKlantenO3", "BedrijfsNaam|FiscaalAdviseur|VestPlaats|CPEMail", True)>
        Public Sub RapportToontDeRijenVanDeSelectie(rapport As String, kolommen As String, lijst As Boolean)
            Dim bestand As String = Path.Combine(Path.GetTempPath(), rapport & Guid.NewGuid().ToString("N") & ".rdlc")
            Using bron As Stream = Assembly.Load("FenriRaRelaties").GetManifestResourceStream("FenriRaRelaties." & rapport & ".rdlc"), doel As FileStream = File.Create(bestand)
                bron.CopyTo(doel)
            End Using
            Dim dt As New DataTable("tblRelaties")
            For Each kolom As String In kolommen.Split("|"c)
                dt.Columns.Add(kolom)
            Next
            dt.Rows.Add(dt.Columns.Cast(Of DataColumn).Select(Function(c) "w-" & c.ColumnName).ToArray())
            Dim report As New LocalReport With {.ReportPath = bestand}
            report.DataSources.Add(New ReportDataSource("dsRelaties_tblRelaties", dt))
            If lijst Then
                report.SetParameters({New ReportParameter("Titel", "Lijst", False), New ReportParameter("Aanmaakdatum", "01-02-2024", False),
                                      New ReportParameter("UserID", "JdV", False), New ReportParameter("CriteriaString", "- Relatievorm = klanten", False)})
            End If

            Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

            For Each kolom As String In kolommen.Split("|"c)
                Assert.Contains("w-" & kolom, tekst)
            Next
            Assert.Equal(lijst, tekst.Contains("- Relatievorm = klanten"))
        End Sub

    End Class

End Namespace
