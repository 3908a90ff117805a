Imports System.IO
Imports FenriRaOmzetbelasting
Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace Omzetbelasting

    ''' <summary>The ledger totals against the returns of the year (TotalsWindow, the amount boxes' tooltip) and the reports.</summary>
    Public Class TotalenEnRapportenTests
        Inherits FacturenExport.NederlandseTest

        <Fact>
        Public Sub GrootboekWordtTegenDeAangiftesVanHetJaarGezet()
            Dim totalen As New Venster("TotalsWindow")
            totalen("txtTotalenAangiftes") = "1200" : totalen("txtTotalenGrootboek") = " 1500 "
            totalen.Roep("txtTotalenGrootboek_LostFocus", totalen.Lees("txtTotalenGrootboek"), Nothing)
            Assert.Equal({"1500", "300"}, {totalen("txtTotalenGrootboek"), totalen("txtTotalenVerschil")})
            totalen("txtTotalenGrootboek") = "veel"
            totalen.Roep("txtTotalenGrootboek_LostFocus", totalen.Lees("txtTotalenGrootboek"), Nothing)
            Assert.Equal({"", "-1200"}, {totalen("txtTotalenGrootboek"), totalen("txtTotalenVerschil")})

            ' The ledger row (category 2) shows per amount the returns and correction returns of the year.
            Dim v As New Venster("VatReturnWindow")
            Dim perCategorie As New DataTable
            perCategorie.Columns.Add("Categorie", GetType(Integer)) : perCategorie.Columns.Add("ValueAddedTaxOwed", GetType(Double))
            perCategorie.Rows.Add(0, 1200.4) : perCategorie.Rows.Add(1, 50)
            v.Zet("iActieveCategorie", 2) : v.Zet("PMdtTotalenPerCategorie", perCategorie) : v("txtValueAddedTaxOwed") = "1500"
            v.Roep("txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter", v.Lees("txtValueAddedTaxOwed"), Nothing)
            Assert.Equal({"Dubbelklik om in te zoomen", "Aangiftes:                 1200", "Grootboek:                 1500", "Verschil:                   300", "Suppleties:                  50"},
                         CStr(v.Lees("txtValueAddedTaxOwed").ToolTip).Split({Environment.NewLine}, StringSplitOptions.None))
        End Sub

        ''' <summary>Each report takes the parameters and the rows the program gives it.</summary>
        <Theory>
        <InlineData("rptOmzetbelastingEnkelvoudig", "dsOmzetbelasting_tblOmzetbelasting", "ValueAddedTaxOwed", "Betalingskenmerk|Omschrijving1|Omschrijving1a|Omschrijving1b|Omschrijving1c|Omschrijving1d|Omschrijving1e|Omschrijving2|Omschrijving2a|Omschrijving3|Omschrijving3a|Omschrijving3b|Omschrijving3c|Omschrijving4|Omschrijving4a|Omschrijving4b|Omschrijving5|Omschrijving5a|Omschrijving5b|Omschrijving5c|Omschrijving5d|Omschrijving5e|Omschrijving5f|Omschrijving5g|IsSuppletie")>
        <InlineData("rptOmzetbelastingJaaroverzicht", "dsOmzetbelasting_tblOmzetbelasting", "TijdvakOmschrijving", "Omschrijving1a|IsObVoor2015|IsObVoor2022")>
        <InlineData("rptOmzetbelastingClassic", "dsOmzetbelasting_tblClassic", "Jaar", "")>
        <InlineData("rptICP", "dsICP_tblICP", "VATIdentificationNumberNational", "MetAkkoord")>
        Public Sub RapportToontDeGegevensVanHetProgramma(rapport As String, bron As String, veld As String, parameters As String)
            Dim bestand As String = Path.Combine(Path.GetTempPath(), rapport & Guid.NewGuid().ToString("N") & ".rdlc")
            Using s As Stream = GetType(clsFuncties).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting." & rapport & ".rdlc"), doel As FileStream = File.Create(bestand)
                s.CopyTo(doel)
            End Using
            Dim dt As New DataTable
            dt.Columns.Add(veld) : dt.Rows.Add("w-" & veld)
            Dim report As New LocalReport With {.ReportPath = bestand}
            report.DataSources.Add(New ReportDataSource(bron, dt))
            report.SetParameters(("Titel|Aanmaakdatum|UserID|CriteriaString|" & parameters).Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) New ReportParameter(p, "p-" & p, False)))

            Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

            Assert.Contains("w-" & veld, tekst)
            Assert.Contains("p-CriteriaString", tekst)
        End Sub

    End Class

End Namespace
