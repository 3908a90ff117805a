Imports System.Data
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Text
Imports FenriRaFacturenExport
Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace FacturenExport

    ''' <summary>
    ''' The selection's period rules (clsFuncties, as FilterUitvoeren uses it for months and quarters) and the report
    ''' "Overzicht factuurbedragen per klant" that clsFuncties fills with the selection's rows.
    ''' </summary>
    Public Class SelectieEnRapportTests

        <Fact>
        Public Sub MaandperiodeEindigtOpDeLaatsteDagEnDatumVolgtDeDatumsyntax()
            ' Made without its constructor, which asks the configured database for its date syntax.
            Dim f As clsFuncties = CType(FormatterServices.GetUninitializedObject(GetType(clsFuncties)), clsFuncties)

            Assert.Equal({"29", "28", "28", "30", "31"}, {f.GetLastDayOfMonth("2", f.IsLeapYear("2024")), f.GetLastDayOfMonth("2", f.IsLeapYear("1900")),
                                                        f.GetLastDayOfMonth("2", f.IsLeapYear("jaar")), f.GetLastDayOfMonth("9", True), f.GetLastDayOfMonth("12", False)})
            f.sDatumSyntax = "MM-DD-YYYY"
            Assert.Equal("3-5-2024", f.GetSQLDatum(New Date(2024, 3, 5)))
            f.sDatumSyntax = "DD-MM-YYYY"
            Assert.Equal("5-3-2024 9:5:7", f.GetSQLDatumTijd(New Date(2024, 3, 5, 9, 5, 7)))
        End Sub

        <Fact>
        Public Sub OverzichtFactuurbedragenNeemtDeParametersEnRegelsVanDeSelectie()
            Dim rdlc As String = Path.GetTempFileName()
            Using bron As Stream = GetType(clsFuncties).Assembly.GetManifestResourceStream("FenriRaFacturenExport.rptOverzichtFactuurBedragen.rdlc"), doel As Stream = File.Create(rdlc)
                bron.CopyTo(doel)
            End Using
            Dim selectie As New DataTable
            For Each k As String In "GroupItem VariabelItem3 VariabelItem4 VariabelItem1 VariabelItem2 LeegVeld FaktuurNr Geexporteerd DatumExport BatchID ExportJN BedrijfsNaam Netto BTW Bruto".Split(" "c)
                selectie.Columns.Add(k)
            Next
            selectie.Rows.Add("15-03-2024", "Kantoor", "Piet", "JANSEN", "D100", "", "2024001", "False", "-", "-", "1", "Jansen BV", "150.00", "25.50", "175.50")
            Dim rapport As New LocalReport With {.ReportPath = rdlc}

            rapport.SetParameters({New ReportParameter("Titel", "Overzicht factuurbedragen per klant", False), New ReportParameter("Aanmaakdatum", "05-04-2024", False),
                                   New ReportParameter("UserID", "P7", False), New ReportParameter("CriteriaString", "- entiteit: Kantoor", False)})
            rapport.DataSources.Add(New ReportDataSource("dsFacturen_tblOverzichtFactuurbedragen", selectie))
            Dim mime As String = "", codering As String = "", extensie As String = "", stromen As String() = Nothing, meldingen As Warning() = Nothing
            Dim tekst As String = PdfTekst(rapport.Render("PDF", Nothing, mime, codering, extensie, stromen, meldingen))

            Assert.Contains("UserID: P7", tekst)
            Assert.Contains(tekst.Split(CChar(vbLf)), Function(regel) regel Like "*15-03-2024*JANSEN*D100*Kantoor*Piet*2024001*")
        End Sub

        ''' <summary>F1 (the window's Help command) opens the export manual through the suite's help (PM_ShowHelp); the window is made
        ''' as the program makes it. No browser can be had here, so the opening stops in Process.Start, which the test checks.</summary>
        <Fact>
        Public Sub F1OpentDeHandleidingVanDeExport()
            Assert.Null(Startvensters.StartvenstersTests.Maak("BRANODEX-FlameFacturenExport", "FenriRaFacturenExport.Application", "FenriRaFacturenExport.InvoiceExportWindow", New String() {},
                Sub(w)
                    Dim fout As Exception = Assert.Throws(Of Reflection.TargetInvocationException)(
                        Function() w.GetType().GetMethod("OpenHelpFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, {Nothing, Nothing})).InnerException
                    Assert.IsType(Of ComponentModel.Win32Exception)(fout)
                    Assert.Matches("Process\.Start[\s\S]*Miscelaneous\.PM_ShowHelp[\s\S]*InvoiceExportWindow\.frmHelp[\s\S]*InvoiceExportWindow\.OpenHelpFile", fout.StackTrace)
                End Sub, Startvensters.StartvenstersTests.FacturenExportTabellen))
        End Sub

    End Class

End Namespace
