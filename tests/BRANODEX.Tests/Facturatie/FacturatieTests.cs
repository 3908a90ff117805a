using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using BRANODEX.Facturatie.Domain;
using PdfSharp.Pdf;
using PM_Facturatie;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.Payments;
using PM_Facturatie.ViewModels;
using Xunit;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace BRANODEX.Tests.Facturatie
{
    /// <summary>
    /// The invoicing jobs of 010 that run without a window or SQL Server, on invoices built in memory.
    /// </summary>
    public class FacturatieTests
    {
        private static readonly BtwCode Hoog = new BtwCode { ID = 1, TypeID = (int)BtwCodeTypeIdentifier.BelastingPlichtig };
        private static readonly BtwCode Laag = new BtwCode { ID = 2, TypeID = (int)BtwCodeTypeIdentifier.BelastingPlichtig };

        internal static Factuur Factuur(bool isBtwVerlegd = false)
        {
            var entiteit = new Entiteit { Naam = "Kantoor BV", Straat = "Markt", Huisnummer = "1", Postcode = "1234 AB", Plaats = "Utrecht", Land = new Land { IsoCode2 = "NL" } };
            var relatie = new Relatie { Naam = "Klant NV", Zoekcode = "KLANT", Klant = new Klant { Klantnummer = "K1" } };
            var factuur = new Factuur { Factuurnummer = "2024001", Status = Factuurstatus.Definitief, Datum = new DateTime(2024, 3, 1), UitersteBetaaldatum = new DateTime(2024, 3, 31), Entiteit = entiteit, Relatie = relatie, IsBtwVerlegd = isBtwVerlegd };
            factuur.Factuurregels.Add(new Factuurregel { Omschrijving = "Advies", Aantal = 2, Eenheidsprijs = 100m, Bedrag = 200m, BtwPercentage = 21, BtwCode = Hoog });
            factuur.Factuurregels.Add(new Factuurregel { Omschrijving = "Boek", Aantal = 1, Eenheidsprijs = 50m, Bedrag = 50m, BtwPercentage = 9, BtwCode = Laag, IsArtikel = true });
            return factuur;
        }

        [Fact]
        public void Invoicing_hours_and_articles_totals_the_ticked_lines_per_kind()
        {
            var uren = new Dagregistratie { Aantal = 3, Eenheidsprijs = 80m };
            var artikel = new Dagregistratie { Aantal = 2, Eenheidsprijs = 12.50m, IsArtikel = true };
            var rij = new Relatiefacturatie(new Relatie(), new Entiteit(), new[] { new BRANODEX.Facturatie.Domain.Facturatie(uren), new BRANODEX.Facturatie.Domain.Facturatie(artikel) }, true);

            Assert.False(rij.HasChanges);
            Assert.Equal(265m, rij.BedragTotaalOpen);

            rij.Urenfacturaties.IsAllesFactureren = true;

            Assert.True(rij.HasChanges);
            Assert.Equal(3m, rij.AantalUren);
            Assert.Equal(240m, rij.BedragTotaal);
            Assert.Equal(0m, rij.BedragArtikelen);
        }

        [Fact]
        public void Vat_is_charged_per_percentage_over_the_lines_less_their_discount()
        {
            var factuur = Factuur();
            factuur.OpslagKortingRegels.Add(new OpslagKortingRegel { IsKorting = true, BtwPercentage = 21, OpslagKortingBedrag = 20m });

            new FactuurBtwService().BerekenBtwRegels(factuur);

            Assert.Equal(180m, factuur.BtwRegels.Single(b => b.BtwPercentage == 21).Bedrag);
            Assert.Equal(37.80m + 4.50m, factuur.BtwBedrag);
        }

        [Fact]
        public void Reverse_charged_invoice_has_no_vat_lines()
        {
            var factuur = Factuur(isBtwVerlegd: true);

            new FactuurBtwService().BerekenBtwRegels(factuur);

            Assert.Empty(factuur.BtwRegels);
        }

        [Fact]
        public void Ubl_invoice_validates_against_the_embedded_schemas()
        {
            var factuur = Factuur();
            new FactuurBtwService().BerekenBtwRegels(factuur);
            factuur.Bedrag = factuur.BedragExBtw = 250m;
            factuur.Totaalbedrag = 250m + factuur.BtwBedrag;

            var xml = new UblService(factuur, new byte[] { 1, 2, 3 }).CreateUblData();

            Assert.NotNull(xml);
            var cbc = XNamespace.Get("urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-2");
            var invoice = XDocument.Parse(xml).Root;
            Assert.Equal("2024001", invoice.Element(cbc + "ID").Value);
            Assert.Equal(2, invoice.Descendants(cbc + "InvoicedQuantity").Count());
            Assert.Equal("296.5", invoice.Descendants(cbc + "PayableAmount").Single().Value);
        }

        [Fact]
        public void Ubl_of_an_invoice_without_lines_is_not_made()
        {
            var factuur = Factuur();
            factuur.Factuurregels.Clear();

            Assert.Null(new UblService(factuur, null).CreateUblData());
        }

        [Fact]
        public void Printing_merges_the_invoice_pdfs_and_skips_missing_specifications()
        {
            byte[] Pdf(int pages)
            {
                var document = new PdfDocument();
                for (var i = 0; i < pages; i++) document.AddPage();
                using (var stream = new MemoryStream()) { document.Save(stream); return stream.ToArray(); }
            }
            var data = new List<FactuurPrintData> { new FactuurPrintData { FactuurData = Pdf(2) }, new FactuurPrintData { FactuurData = Pdf(1) } };

            var output = new MemoryStream();
            Assert.True(HelperService.MergeFacturen(output, data, false));
            Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(new MemoryStream(output.ToArray()), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount);
            Assert.False(HelperService.MergeFacturen(new MemoryStream(), data, true));
        }

        [Fact]
        public void Email_template_names_its_merge_fields()
        {
            var template = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".oft");
            using (var resource = typeof(App).Assembly.GetManifestResourceStream("PM_Facturatie.Emailsjablonen.Default.oft"))
            using (var file = File.Create(template))
                resource.CopyTo(file);
            try
            {
                Outlook.MailItem mail = new Outlook.Application().CreateItemFromTemplate(template);

                Assert.Contains("Factuur_Nummer", MergeFieldParser.ParseSubjectMergeFieldNames(mail));
                Assert.Contains("Entiteit_Naam", MergeFieldParser.ParseMergeFieldNames(mail));
                using (var outlook = new OutlookApplication())
                using (var nieuw = outlook.CreateMailItemFromTemplate(template))
                    Assert.Equal(mail.Subject, nieuw.Subject);
            }
            finally
            {
                File.Delete(template);
            }
        }

        [Fact]
        public void An_attachment_with_a_content_id_gets_the_inline_position()
        {
            var bestand = Path.GetTempFileName();
            try
            {
                using (var outlook = new OutlookApplication())
                using (var bijlagen = new OutlookAttachments(outlook, new Outlook.Attachments()))
                using (var bijlage = bijlagen.Add(bestand, OutlookAttachmentType.ByValue, 3, "logo.png", "logo"))
                    Assert.Equal(("logo", 1), (bijlage.ContentId, bijlage.Position));
            }
            finally
            {
                File.Delete(bestand);
            }
        }

        [Fact]
        public void Invoice_template_layout_reads_back_from_its_xml()
        {
            string xml;
            using (var reader = new StreamReader(typeof(App).Assembly.GetManifestResourceStream("PM_Facturatie.Factuursjablonen.Default.xml")))
                xml = reader.ReadToEnd();

            var definition = ReportDefinition.ReadFromXml(xml);
            var regels = definition.FactuurReport.Elements.OfType<FactuurregelsReport>().Single();

            Assert.Equal(Factuurniveau.Factuurniveaus.Length, regels.FactuurniveauReports.Count);
            Assert.Equal(definition.ToXml(), ReportDefinition.ReadFromXml(definition.ToXml()).ToXml());
        }

        [Fact]
        public void Replacing_the_header_keeps_an_image_the_footer_still_shows_and_drops_one_only_the_header_showed()
        {
            var logo = new EmbeddedImage { Name = "logo" };
            var stempel = new EmbeddedImage { Name = "stempel" };
            var report = new FactuurReportBase();
            report.EmbeddedImages.Add(logo);
            report.EmbeddedImages.Add(stempel);
            report.ReportHeader.Elements.Add(new ReportImage { EmbeddedImageName = "logo", EmbeddedImage = logo });
            report.ReportHeader.Elements.Add(new ReportImage { EmbeddedImageName = "stempel", EmbeddedImage = stempel });
            report.ReportFooter.Elements.Add(new ReportImage { EmbeddedImageName = "logo", EmbeddedImage = logo });

            typeof(FactuurDesignerViewModel).GetMethod("RemoveHeaderFooterElements", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static)
                .Invoke(null, new object[] { report, report.ReportHeader });

            Assert.Empty(report.ReportHeader.Elements);
            Assert.Equal(new[] { logo }, report.EmbeddedImages);
        }

        [Theory]
        [InlineData(AfrondingsMethodes.heleEuros, 12.50, 13)]
        [InlineData(AfrondingsMethodes.heleEurosNaarBoven, 12.01, 13)]
        [InlineData(AfrondingsMethodes.afrondingOpVeelvoudVan25, 26, 50)]
        [InlineData(AfrondingsMethodes.geenAfronding, 12.345, 12.35)]
        public void Indexed_prices_are_rounded_by_the_agreement_method(AfrondingsMethodes methode, double bedrag, double verwacht)
        {
            Assert.Equal((decimal)verwacht, new AfrondingsSerivce().Afronden(methode, (decimal)bedrag));
        }

        [Fact]
        public void Copied_agreement_texts_get_the_new_book_year()
        {
            var service = new FactuurTekstOptiesService(FactuurregelTekstOpties.BasisFactuurVervangBoekjaar, 2023, 2024);
            var regel = new Factuurregel { Omschrijving = "Jaarrekening 2023 (dossier 120230)", Bedrag = 10m };

            Assert.Equal("Jaarrekening 2024 (dossier 120230)", regel.Clone(service).Omschrijving);
            Assert.Equal("Jaarrekening 2023", new FactuurTekstOptiesService(FactuurregelTekstOpties.ZoalsOpBasisFactuur, 2023, 2024).ReplaceBookyear("Jaarrekening 2023"));
        }

        [Fact]
        public void Revenue_per_week_follows_iso_weeks_around_new_year()
        {
            Assert.Equal(1, Iso8601Calendar.GetWeekNumber(new DateTime(2024, 12, 30), out var jaar));
            Assert.Equal(2025, jaar);
            Assert.Equal(53, Iso8601Calendar.GetWeekNumber(new DateTime(2021, 1, 1), out jaar));
            Assert.Equal(2020, jaar);
        }

        [Fact]
        public void Invoice_analysis_compares_the_invoice_with_its_registrations()
        {
            var factuur = new Factuur { BedragExBtw = 100m };
            factuur.Facturaties.Add(new BRANODEX.Facturatie.Domain.Facturatie { Aantal = 2, Bedrag = 90m, Dagregistratie = new Dagregistratie { Eenheidsprijs = 60m } });

            var view = new FactuurView(factuur, FactuurverschilFilter.FactuurMetRegistraties);

            Assert.Equal(-20m, view.BedragVerschil);
            Assert.True(view.HeeftStatus(FactuurverschilStatus.Minder));
            Assert.Equal(10m, new FactuurView(factuur, FactuurverschilFilter.FactuurMetGrondslag).BedragVerschil);
        }

        [Fact]
        public void Quarterly_agreement_invoices_one_period_per_quarter_with_the_last_one_cut_off()
        {
            var periodes = new AfspraakperiodeService(3, PeriodeEenheid.Maand, false)
                .CalculatePeriodes(new DateTime(2024, 1, 1), new DateTime(2024, 8, 15), new DateTime(2024, 1, 10), true).ToList();

            Assert.Equal(3, periodes.Count);
            Assert.Equal(new DateTime(2024, 3, 31), periodes[0].Einddatum);
            Assert.Equal(new DateTime(2024, 8, 15), periodes[2].Einddatum);
            Assert.Equal(new DateTime(2024, 4, 30), periodes[1].Factuurdatum);
        }

        [Fact]
        public void A_subscription_line_counts_as_billed_for_a_period_only_by_a_periodic_invoice_ending_with_it()
        {
            var regel = new Abonnementregel();
            var einde = new DateTime(2024, 3, 31);
            regel.AbonnementregelFacturen.Add(new AbonnementregelFactuur { Factuur = new Factuur { AbonnementFactuurtype = AbonnementFactuurtype.Eenmalig, AfspraakEinddatum = einde } });
            Assert.False(regel.HeeftPeriodiekeFactuur(new DateTime(2024, 1, 1), einde));

            // An extra periodic invoice starts at the line's own billing start, and agreements other than Abonnement bill as Opslakend.
            regel.AbonnementregelFacturen.Add(new AbonnementregelFactuur { Factuur = new Factuur { AbonnementFactuurtype = AbonnementFactuurtype.Opslakend, AfspraakStartdatum = new DateTime(2024, 2, 1), AfspraakEinddatum = einde } });
            Assert.True(regel.HeeftPeriodiekeFactuur(new DateTime(2024, 1, 1), einde));
        }

        [Fact]
        public void Payment_link_is_valid_until_it_expires_or_the_amount_changes()
        {
            var factuur = new Factuur { Totaalbedrag = 121m };
            factuur.PaymentProviderPaymentLinks.Add(new PaymentProviderPaymentLink { Amount = 121m, ExpiredAt = DateTime.Now.AddDays(-1) });
            Assert.False(factuur.HasValidPaymentLink());

            factuur.PaymentProviderPaymentLinks.Add(new PaymentProviderPaymentLink { Amount = 121m, ExpiredAt = DateTime.Now.AddDays(1) });
            Assert.True(factuur.HasValidPaymentLink());

            factuur.Totaalbedrag = 100m;
            Assert.False(factuur.HasValidPaymentLink());
        }

        [Fact]
        public void Mollie_payment_link_is_made_with_the_test_key_of_the_account()
        {
            var account = new PaymentProviderAccount();
            account.Settings.Add(new PaymentProviderAccountSetting { Name = "TestMode", Value = "True" });
            account.Settings.Add(new PaymentProviderAccountSetting { Name = "TestApiKey", Value = "test_" + new string('a', 30) });

            var client = PaymentProviderFactoryProvider.Create().CreateClient("Mollie", new AccountSettings(account));
            var link = client.PaymentLinks.CreatePaymentLink(121m, "EUR", "Factuurnummer 2024001", null);

            Assert.Equal(121m, link.Amount);
            Assert.NotNull(link.Uri);
            Assert.Equal(link.Uri, client.PaymentLinks.GetPaymentLink(link.Id).Uri);
        }

        private sealed class AccountSettings : BRANODEX.Configuration.ISettingAccessor
        {
            private readonly PaymentProviderAccount account;
            public AccountSettings(PaymentProviderAccount account) { this.account = account; }
            public bool IsReadOnly => true;
            public bool Has(string key) => account.Has(key);
            public T ValueOf<T>(string key, T defaultValue = default(T)) => account.ValueOf(key, defaultValue);
            public BRANODEX.Configuration.IPropertyAccessor SetValueOf<T>(string key, T value) => throw new NotSupportedException();
            public BRANODEX.Configuration.IPropertyAccessor Remove(string key) => throw new NotSupportedException();
        }

        [Fact]
        public void Invoice_archive_keeps_the_pdf_in_the_folder_of_the_relation()
        {
            var dossier = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
            try
            {
                var factuur = Factuur();
                factuur.Relatie.ID = 42;
                var service = FactuurdossierFileService.Create(dossier);

                service.WriteFactuurFile(factuur, new byte[] { 37, 80, 68, 70 });

                Assert.StartsWith(Path.Combine(dossier, "42"), service.CreateFactuurFilePath(factuur));
                Assert.Equal(new byte[] { 37, 80, 68, 70 }, service.ReadFactuurFile(factuur));
                Assert.Throws<DirectoryNotFoundException>(() => FactuurdossierFileService.Create(Path.Combine(dossier, "ontbreekt")));
            }
            finally
            {
                Directory.Delete(dossier, true);
            }
        }

        [Fact]
        public void Invoice_analysis_overview_renders_through_the_report_viewer()
        {
            var factuur = Factuur();
            factuur.BedragExBtw = 250m;
            var configuration = new ReportFacturenViewModel("Facturen - Alles", new List<FactuurView> { new FactuurView(factuur, FactuurverschilFilter.FactuurMetGrondslag) }).GetReportConfiguration();
            var report = new Microsoft.Reporting.WinForms.LocalReport();
            report.LoadReportDefinition(typeof(App).Assembly.GetManifestResourceStream(configuration.ReportResourceName));
            report.SetParameters(configuration.Parameters);
            report.DataSources.Add(configuration.DataSource);

            var text = BBLibrary.RapportenTests.PdfText(report.Render("PDF", null, out _, out _, out _, out _, out _));

            Assert.Contains("ParamTitle: Facturen - Alles", text);
            Assert.Contains("2024001", text);
        }

        [Fact]
        public void Invoice_rdlc_from_the_standard_template_renders_its_lines_through_the_report_viewer()
        {
            var factuur = Factuur();
            new FactuurBtwService().BerekenBtwRegels(factuur);
            using (var reader = new StreamReader(typeof(App).Assembly.GetManifestResourceStream("PM_Facturatie.Factuursjablonen.Default.xml")))
                factuur.ReportDefinition = ReportDefinition.ReadFromXml(reader.ReadToEnd());
            factuur.ReportDefinition.FactuurReport.FactuurniveauID = 3;

            var report = new Microsoft.Reporting.WinForms.LocalReport();
            using (var data = new RdlcService(factuur, false).CreateReportRdlcData())
            {
                new ReportViewerService(report).PrepareForRendering(factuur, false, data);
                var text = BBLibrary.RapportenTests.PdfText(report.Render("PDF", null, out _, out _, out _, out _, out _));

                Assert.Contains("Advies", text);
                Assert.Contains("Boek", text);
                Assert.Contains("Factuurnummer: 2024001", text);
            }
        }

        [Fact]
        public void The_period_of_an_agreement_invoice_cannot_be_edited_while_more_invoices_are_ticked()
        {
            var periodiek = new Factuur { AfspraakID = 1, AfspraakStartdatum = new DateTime(2024, 1, 1), AfspraakEinddatum = new DateTime(2024, 3, 31) };
            var viewModel = new Afspraakfacturen { Factuurafspraak = new Factuurafspraak() };
            foreach (var factuur in new[] { periodiek, new Factuur { AfspraakID = 1 } })
                viewModel.Facturen.Add(new PM_Facturatie.MVVM.SelectableEntityModel<Factuur>(factuur) { IsChecked = true });

            Assert.False(viewModel.EditFactuurperiodeCommand.CanExecute(null));
        }

        private sealed class Afspraakfacturen : FactuurafspraakFacturenViewModel
        {
            public Afspraakfacturen() : base(1) { CreateCommands(); }
        }
    }
}
