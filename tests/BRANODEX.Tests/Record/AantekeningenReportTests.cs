using System;
using System.Collections.Generic;
using BRANODEX.Domain;
using BRANODEX.Tests.TordeLix;
using Microsoft.Reporting.WinForms;
using UserInterface;
using UserInterface.ViewModels;
using UserInterface.Views;
using Xunit;

namespace BRANODEX.Tests.Record
{
    public class AantekeningenReportTests
    {
        // WPF does not run under Mono: the view is made without its markup, with the report viewer it hosts, and loaded as WPF loads it.
        [Fact]
        public void TheNotesReportRendersTheNotesOfItsDialog()
        {
            var notes = new List<Aantekening>
            {
                new Aantekening { Categorie = "Fiscaal", Jaar = "2023", Inhoud = "Aangifte nakijken", AanmaakDatum = new DateTime(2024, 3, 1),
                                  AangemaaktDoor = new Personeelslid { VolledigeNaam = "J. Bakker" }, IsAfgehandeld = true },
            };
            var viewer = new ReportViewer();
            object view = Venster.Zonder<AantekeningenReportView>(("reportViewer", viewer));
            view.GetType().GetProperty("DataContext").SetValue(view, new AantekeningenReportViewModel(notes));
            ApplicationState.Current.Relatie = new Relatie { Naam = "Acme" };
            ApplicationState.Current.Gebruiker = new Personeelslid { VolledigeNaam = "A. de Vries" };
            try
            {
                Venster.Roep(view, "OnLoaded", null, null);
            }
            finally
            {
                ApplicationState.Current.Relatie = null;
                ApplicationState.Current.Gebruiker = null;
            }

            string text = BBLibrary.RapportenTests.PdfText(viewer.LocalReport.Render("PDF", null, out _, out _, out _, out _, out _));
            Assert.Contains("Titel: Aantekeningen", text);
            Assert.Contains("UserID: A. de Vries", text);
            Assert.Contains("CriteriaString: Acme", text);
            Assert.Contains(text.Split('\n'), line => line.Contains("Fiscaal") && line.Contains("2023") && line.Contains("J. Bakker") && line.Contains("Aangifte nakijken"));
        }
    }
}
