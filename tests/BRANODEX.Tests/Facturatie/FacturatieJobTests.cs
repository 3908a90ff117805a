using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Tests.BaseLayer;
using PM_Facturatie;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Facturatie
{
    /// <summary>
    /// Jobs of 010 reached through its dialogs, reports and archive folder, on data built in memory; the invoice
    /// date dialog makes its database context on activation but never opens it.
    /// </summary>
    [Collection("ConfigService")]
    public class FacturatieJobTests
    {
        [Fact]
        public void Invoice_date_dialog_confirms_only_with_a_date_and_offers_today()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("DataBase.Server", "localhost"), ("DataBase.Naam", "Niet"));
                using (var dialog = new FactuurdatumEditViewModel(null, true))
                {
                    dialog.Activate();

                    Assert.False(dialog.ConfirmCommand.CanExecute(null));
                    dialog.VandaagCommand.Execute(null);

                    Assert.Equal(DateTime.Today, dialog.Factuurdatum);
                    Assert.False(dialog.VandaagCommand.CanExecute(null));
                    Assert.True(dialog.ConfirmCommand.CanExecute(null));
                }
            }
        }

        [Fact]
        public void Printing_merges_the_rendered_invoices_into_one_pdf()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("DataBase.Server", "localhost"), ("DataBase.Naam", "Niet"));
                using (var db = Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet"))
                {
                    var printData = new[] { "Klant NV", "Tweede BV" }.Select(naam =>
                    {
                        var factuur = FacturatieTests.Factuur();
                        factuur.Relatie.Naam = naam;
                        factuur.AllPropertiesLoaded = true;
                        new FactuurBtwService().BerekenBtwRegels(factuur);
                        using (var reader = new StreamReader(typeof(App).Assembly.GetManifestResourceStream("PM_Facturatie.Factuursjablonen.Default.xml")))
                            factuur.ReportDefinition = ReportDefinition.ReadFromXml(reader.ReadToEnd());
                        return new FactuurPrintData { Referentie = naam, FactuurData = new FactuurService(factuur, db).CreatePdfData(false) };
                    }).ToList();
                    var merged = new MemoryStream();

                    Assert.True(HelperService.MergeFacturen(merged, printData, false));
                    Assert.False(HelperService.MergeFacturen(new MemoryStream(), printData, true));

                    using (var pdf = UglyToad.PdfPig.PdfDocument.Open(merged.ToArray()))
                    {
                        var pages = pdf.GetPages().Select(page => page.Text).ToList();
                        Assert.Equal(printData.Sum(p => UglyToad.PdfPig.PdfDocument.Open(p.FactuurData).NumberOfPages), pages.Count);
                        Assert.Contains(pages, page => page.Contains("Klant NV") && page.Contains("BtwBedrag"));
                        Assert.Contains(pages, page => page.Contains("Tweede BV") && page.Contains("BtwBedrag"));
                    }
                }
            }
        }

        private static List<Dagregistratie> Registraties()
        {
            var relatie = new Relatie { Naam = "Klant NV" };
            return new List<Dagregistratie>
            {
                new Dagregistratie { Relatie = relatie, Item = "Advies", Jaarcode = 2023, Aantal = 2, Eenheidsprijs = 60m, Bedrag = 120m },
                new Dagregistratie { Relatie = relatie, Item = "Advies", Jaarcode = 2024, Aantal = 1, Eenheidsprijs = 90m, Bedrag = 90m },
                new Dagregistratie { Relatie = relatie, Item = "Advies", Jaarcode = 2024, Aantal = 3, Eenheidsprijs = 100m, Bedrag = 300m, AantalAfgeboekt = 1 },
            };
        }

        [Fact]
        public void Hours_report_totals_the_registrations_per_book_year()
        {
            var configuration = new ReportRegistratiesViewModel("Registraties 2024", Registraties()).GetReportConfiguration("Boekjaar", Subgroepering.Werkcode);
            var report = new Microsoft.Reporting.WinForms.LocalReport();
            report.LoadReportDefinition(typeof(App).Assembly.GetManifestResourceStream(configuration.ReportResourceName));
            report.SetParameters(configuration.Parameters);
            report.DataSources.Add(configuration.DataSource);
            var text = BBLibrary.RapportenTests.PdfText(report.Render("PDF", null, out _, out _, out _, out _, out _));

            Assert.Contains("ParamTitle: Registraties 2024", text);
            Assert.Contains("ParamIsHidden_BedragOpen: True", text);
            var rijen = text.Split('\n').Where(r => r.Contains("Advies")).ToList();
            Assert.Equal(2, rijen.Count);
            Assert.Contains(rijen, r => r.Contains("2024") && r.Contains("390"));
        }

        [Fact]
        public void Work_in_progress_report_weights_the_price_by_the_open_hours()
        {
            var rij = ((IEnumerable<ReportOpenRegistratiesViewModel.ReportView>)new ReportOpenRegistratiesViewModel("Openstaande registraties", Registraties())
                .GetReportConfiguration(null, Subgroepering.Werkcode).DataSource.Value).Single();

            Assert.Equal(5m, rij.AantalOpen);
            Assert.Equal(410m, rij.BedragOpen);
            Assert.Equal(82m, rij.Eenheidsprijs);
        }

        [Fact]
        public void Archive_access_check_leaves_nothing_behind_and_names_the_step_that_fails()
        {
            var dossier = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
            var gebruiker = ApplicationState.Current.Gebruiker;
            ApplicationState.Current.Gebruiker = new Personeelslid { Gebruikersnaam = "jan " };
            try
            {
                var service = FactuurdossierFileService.Create(dossier);

                Assert.True(service.CheckDossierAccess(out var melding, out var fout));
                Assert.Empty(Directory.GetFileSystemEntries(dossier));

                File.WriteAllText(Path.Combine(dossier, "Test_jan"), "");
                Assert.False(service.CheckDossierAccess(out melding, out fout));
                Assert.EndsWith("U kunt geen submappen aanmaken.", melding);
                Assert.IsAssignableFrom<IOException>(fout);
            }
            finally
            {
                ApplicationState.Current.Gebruiker = gebruiker;
                Directory.Delete(dossier, true);
            }
        }

        [Fact]
        public void Time_module_is_started_on_the_day_registration_of_the_billing_line()
        {
            var facturatie = new BRANODEX.Facturatie.Domain.Facturatie(new Dagregistratie { ID = 42, Relatie = new Relatie { Naam = "Klant NV" } });

            Assert.Equal("-i 42 -f frmDagRegistratie", new Details(facturatie).Arguments);
        }

        private sealed class Details : FacturatieDetailsViewModel
        {
            public Details(BRANODEX.Facturatie.Domain.Facturatie facturatie) : base(null, facturatie, false, true) { }
            public string Arguments => CreateArguments();
        }

        [Fact]
        public void Invoiced_hours_are_grouped_by_the_date_of_their_registration()
        {
            var factuur = FacturatieTests.Factuur();
            foreach (var dag in new[] { 4, 4, 5 })
                factuur.Facturaties.Add(new BRANODEX.Facturatie.Domain.Facturatie(new Dagregistratie { Datum = new DateTime(2024, 3, dag), Aantal = 1 }));
            using (var db = Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet"))
            {
                // The tests see WPF's list view through the stand-in, so the view model's view is read by name.
                var uren = (System.Windows.Data.CollectionView)typeof(FacturatiesViewModel).GetProperty("Urenfacturaties").GetValue(new FacturatiesViewModel(new Scherm(), db) { Factuur = factuur });

                Assert.Equal(new[] { (new DateTime(2024, 3, 4).ToString("d"), 2), (new DateTime(2024, 3, 5).ToString("d"), 1) },
                    uren.Groups.Cast<System.Windows.Data.CollectionViewGroup>().Select(g => (g.Name as string, g.Items.Count)));
            }
        }

        private sealed class Scherm : PM_Facturatie.MVVM.ViewModel { }

        [Fact]
        public void Invoice_made_reverse_charged_loses_its_vat_total()
        {
            var factuur = FacturatieTests.Factuur();
            var service = new FactuurBtwService();
            service.BerekenBtwRegels(factuur);
            Assert.Equal(46.50m, factuur.BtwBedrag);

            factuur.IsBtwVerlegd = true;
            service.BerekenBtwRegels(factuur);

            Assert.Empty(factuur.BtwRegels);
            Assert.Equal(0m, factuur.BtwBedrag);
        }

        [Fact]
        public void Unpaid_filter_keeps_sent_invoices_and_leaves_out_paid_ones()
        {
            var facturen = new[] { Factuurstatus.Concept, Factuurstatus.Definitief, Factuurstatus.Verzonden, Factuurstatus.Betaald }
                .Select(status => new Factuur { Status = status }).ToList();

            Assert.Equal(new[] { Factuurstatus.Definitief, Factuurstatus.Verzonden },
                facturen.WhereFilter(FactuurstatusFilter.NietBetaald).Select(f => f.Status).ToArray());
        }

        [Fact]
        public void A_vat_code_without_its_own_account_gets_the_stored_default_revenue_account()
        {
            var standaard = new Omzetrekening { IsDefault = true };
            using (var db = new Opgeslagen(new Omzetrekening(), standaard))
                Assert.Same(standaard, new RekeningService(db).GetOmzetrekening(new BtwCode()));
        }

        /// <summary>A context whose sets hold stored rows that, as on a database, reach Local only once the set is read.</summary>
        private sealed class Opgeslagen : Entities
        {
            public Opgeslagen(params Omzetrekening[] omzetrekeningen) : base("Data Source=localhost;Initial Catalog=Niet")
            {
                Omzetrekeningen = new Set<Omzetrekening>(omzetrekeningen);
                OpslagBtwTypen = new Set<OpslagBtwType>();
                KortingBtwTypen = new Set<KortingBtwType>();
            }

            private sealed class Set<T> : System.Data.Entity.DbSet<T>, IQueryable<T> where T : class
            {
                private readonly T[] rijen;
                public Set(params T[] rijen) { this.rijen = rijen; }
                public override System.Collections.ObjectModel.ObservableCollection<T> Local { get; } = new System.Collections.ObjectModel.ObservableCollection<T>();
                IEnumerator<T> IEnumerable<T>.GetEnumerator() { foreach (var rij in rijen.Except(Local).ToList()) Local.Add(rij); return Local.GetEnumerator(); }
                System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => ((IEnumerable<T>)this).GetEnumerator();
                Type IQueryable.ElementType => typeof(T);
                System.Linq.Expressions.Expression IQueryable.Expression => rijen.AsQueryable().Expression;
                IQueryProvider IQueryable.Provider => rijen.AsQueryable().Provider;
            }
        }

        [Fact]
        public void The_last_period_of_an_agreement_can_be_adjusted_while_its_shortened_invoice_is_a_concept()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("DataBase.Server", "localhost"), ("DataBase.Naam", "Niet"));
                var afspraak = new Factuurafspraak { Afspraaktype = Afspraaktype.Factuurafspraak, Startdatum = new DateTime(2024, 1, 1), Einddatum = new DateTime(2024, 12, 31), PeriodeAantalEenheden = 3, PeriodeEenheid = PeriodeEenheid.Maand };
                afspraak.Facturen.Add(new Factuur { AfspraakID = 1, Status = Factuurstatus.Concept, Datum = new DateTime(2024, 1, 1), AfspraakStartdatum = new DateTime(2024, 1, 1), AfspraakEinddatum = new DateTime(2024, 2, 15) });
                using (var dialog = new CreateAfspraakfacturenViewModel(afspraak))
                {
                    dialog.Activate();

                    Assert.True(dialog.IsLaatstePeriodeAanpassenEnabled);
                }
            }
        }

        [Fact]
        public void Vat_overview_of_work_codes_and_articles_shows_the_vat_type_of_each_line()
        {
            const string excel = @"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe";
            using (new ConfigSandbox())
            {
                var db = BRANODEX.Tests.Core.OdbcTestDatabase.Create(
                    "CREATE TABLE tblWerkcodes (Werkcode VARCHAR(10), Omschrijving VARCHAR(40), WerkcodegroepID INTEGER, Direct INTEGER, ActiefJN INTEGER)",
                    "CREATE TABLE tblArtikelen (ID INTEGER, Code VARCHAR(10), Omschrijving VARCHAR(40), WerkcodegroepID INTEGER, IsActief INTEGER)",
                    "CREATE TABLE tblWerkcodeBtwTypen (WerkcodeID VARCHAR(10), BtwTypeID INTEGER, BtwCodeID INTEGER)",
                    "CREATE TABLE tblArtikelBtwTypen (ArtikelID INTEGER, BtwTypeID INTEGER, BtwCodeID INTEGER)",
                    "CREATE TABLE tblBTWCodes (BTW_id INTEGER, Code VARCHAR(10), Omzet_Gb VARCHAR(10))",
                    "CREATE TABLE tblBTWTypen (ID INTEGER, BtwType VARCHAR(20))",
                    "CREATE TABLE tblWerkcodegroepen (ID INTEGER, Naam VARCHAR(20))",
                    "INSERT INTO tblWerkcodes VALUES ('ADV', 'Advies', NULL, 1, 1)", "INSERT INTO tblArtikelen VALUES (5, 'BOEK', 'Boek', NULL, 1)",
                    "INSERT INTO tblWerkcodeBtwTypen VALUES ('ADV', 1, 2)", "INSERT INTO tblArtikelBtwTypen VALUES (5, 1, 2)",
                    "INSERT INTO tblBTWCodes VALUES (2, 'H', '8000')", "INSERT INTO tblBTWTypen VALUES (1, 'Binnenland'), (2, 'Buitenland')");
                typeof(BRANODEX.Configuration.ConfigService).GetField("_odbcConnectionString", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .SetValue(BRANODEX.Configuration.ConfigService.Current, "Driver=SQLite3;Database=" + db.Database);
                // Excel is a program that opens nothing; the export stays in the temp folder.
                using (var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(excel))
                    key.SetValue("", "/bin/true");
                var eerder = Directory.GetFiles(Path.GetTempPath(), "Export_*.csv");
                try
                {
                    typeof(HomeViewModel).GetMethod("Overzicht_XL_WerkcodesArtikelenBTW", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(System.Runtime.Serialization.FormatterServices.GetUninitializedObject(typeof(HomeViewModel)), null);

                    var export = Directory.GetFiles(Path.GetTempPath(), "Export_*.csv").Except(eerder).Single();
                    var regels = File.ReadAllLines(export).Skip(2).ToList();
                    File.Delete(export);
                    Assert.Equal(2, regels.Count);
                    Assert.All(regels, regel => Assert.Contains("\"Binnenland\"", regel));
                }
                finally
                {
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(excel, false);
                    File.Delete(db.Database);
                }
            }
        }

        [Fact]
        public void Agreement_periods_bill_up_to_and_including_the_end_date()
        {
            var periodes = new AfspraakperiodeService(1, PeriodeEenheid.Maand, false)
                .CalculatePeriodes(new DateTime(2024, 1, 1), new DateTime(2024, 3, 1), new DateTime(2024, 1, 1), false).ToList();

            Assert.Equal(3, periodes.Count);
            Assert.Equal((new DateTime(2024, 3, 1), new DateTime(2024, 3, 1)), (periodes[2].Startdatum, periodes[2].Einddatum));
        }
    }
}
