using System;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Reflection;
using BRANODEX.Domain;
using BRANODEX.Tests.BaseLayer;
using Xunit;
using Fd = BRANODEX.Facturatie.Domain;

namespace BRANODEX.Tests.Domain
{
    [Collection("ConfigService")]
    public class DomainModelTests
    {
        [Fact]
        public void EntityReportsRequiredAndFormatErrorsThroughIDataErrorInfo()
        {
            var adres = new Adres { Plaats = null, Postcode = "12AB" };

            Assert.Equal("Plaats is verplicht.", adres["Plaats"]);
            Assert.Equal("Postcode is ongeldig.", adres["Postcode"]);
            adres.Postcode = "1234 AB";
            Assert.Null(adres["Postcode"]);
            Assert.Null(adres["GeenEigenschap"]);
        }

        [Fact]
        public void WholeEntityValidationChecksEveryRuleAndACurrencyOfABankAccountValidates()
        {
            var adres = new Adres { Plaats = new string('x', 256), Land = new Land() };

            Assert.False(adres.IsValid);
            Assert.NotNull(adres["VolledigeNaam"]);

            var bank = new KlantBank { Bank = new Bank(), Valuta = new Valuta { Code = "EUR" } };
            Assert.Null(bank["Valuta"]);
            Assert.True(bank.IsValid);
            bank.ValutaCode = new string('E', 51);
            Assert.False(bank.IsValid);
        }

        [Fact]
        public void AnEndDateOfASubscriptionLineWithoutAStartIsReportedInvalid()
        {
            var regel = new Fd.Abonnementregel { Einddatum = new DateTime(2024, 12, 31) };

            Assert.NotNull(regel["Einddatum"]);
            Assert.False(regel.IsValid);
        }

        [Fact]
        public void KvkNumberIsCheckedOnlyForDutchRelations()
        {
            var leverancier = new Leverancier { Relatie = new Relatie(), KvkNummer = "123" };
            Assert.Equal("KvK-nummer is ongeldig.", leverancier["KvkNummer"]);

            leverancier.Relatie.AddVestigingAdres(new Adres { Land = new Land { IsoCode2 = "BE" } });
            Assert.Null(leverancier["KvkNummer"]);
        }

        [Fact]
        public void IncomingPostTypeSkipsFlagsThatAreNotSet()
        {
            var document = new Document { PoststukInID = 3, IsPostInEmail = true };

            Assert.Equal("E-mail", document.PostInSoort);
        }

        [Fact]
        public void TextShareholderNeedsAName()
        {
            var aandeelhouder = new RelatieAandeelhouder { Naam = null };

            Assert.Equal(AandeelhouderSoort.Tekst, aandeelhouder.AandeelhouderSoort);
            Assert.Equal("Naam is verplicht.", aandeelhouder["Naam"]);
            aandeelhouder.Naam = "Holding B.V.";
            Assert.Null(aandeelhouder["Naam"]);
        }

        [Fact]
        public void NumberMasksFollowTheGlobalSwitch()
        {
            try
            {
                Assert.Equal("1234 56 789", Nummerformaat.CreateFormaat(Nummertype.BSN).ConvertToDisplayText("123456789"));
                Assert.Equal("NL123456789B01", Nummerformaat.CreateFormaat(Nummertype.BTW).Parse("NL 1234 56 789 B 01"));
                Entities.IsMaskEnabled = false;
                Assert.Equal("123456789", Nummerformaat.CreateFormaat(Nummertype.BSN).ConvertToDisplayText("123456789"));
            }
            finally
            {
                Entities.IsMaskEnabled = true;
            }
        }

        [Theory]
        [InlineData(typeof(Entities))]
        [InlineData(typeof(Fd.Entities))]
        [InlineData(typeof(BRANODEX.ModelRegistratie.Entities))]
        public void ContextMapsItsEntitiesToAValidModel(Type contextType)
        {
            using (new ConfigSandbox())
            {
                var context = (DbContext)contextType.GetMethod("CreateDbContext").Invoke(null, new object[] { "Data Source=localhost;Initial Catalog=Niet" });
                Assert.Equal("Data Source=localhost;Initial Catalog=Niet", context.Database.Connection.ConnectionString);

                var builder = new DbModelBuilder();
                foreach (var set in contextType.GetProperties().Where(p => p.PropertyType.IsGenericType && p.PropertyType.GetGenericTypeDefinition() == typeof(DbSet<>)))
                    builder.RegisterEntityType(set.PropertyType.GetGenericArguments()[0]);
                contextType.GetMethod("OnModelCreating", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(context, new object[] { builder });

                var model = builder.Build(new DbProviderInfo("System.Data.SqlClient", "2012"));

                Assert.NotNull(model.Compile());
            }
        }

        [Fact]
        public void SbrSpecificationStatusFollowsThePeriod()
        {
            var specificatie = new SbrSpecificatie { Startdatum = new DateTime(2024, 1, 1), Einddatum = new DateTime(2024, 12, 31) };

            Assert.Equal(SbrSpecificatieStatus.Verlopen, BRANODEX.Services.SbrSpecificatieService.GetStatusForPeriod(specificatie, new DateTime(2025, 1, 1), null));
            Assert.Equal(SbrSpecificatieStatus.Toekomstig, BRANODEX.Services.SbrSpecificatieService.GetStatusForPeriod(specificatie, null, new DateTime(2023, 12, 31)));
            Assert.Equal(SbrSpecificatieStatus.Actief, BRANODEX.Services.SbrSpecificatieService.GetStatusForPeriod(specificatie, new DateTime(2024, 6, 1), new DateTime(2024, 6, 30)));
        }

        [Fact]
        public void InvoiceLayoutSurvivesItsXmlAndLinksImagesByName()
        {
            var definitie = new Fd.ReportDefinition();
            definitie.FactuurReport.EmbeddedImages.Add(new Fd.EmbeddedImage { Name = "logo", Width = 40, Height = 20, Data = new byte[] { 1, 2 } });
            definitie.FactuurReport.ReportHeader.Elements.Add(new Fd.ReportImage { EmbeddedImageName = "logo", Left = 5 });
            definitie.FactuurReport.Elements.Add(new Fd.ReportText { Text = "[=Factuur_Referentie]", Top = 12 });

            var kopie = Fd.ReportDefinition.ReadFromXml(definitie.ToXml());

            var afbeelding = Assert.IsType<Fd.ReportImage>(kopie.FactuurReport.ReportHeader.Elements.Single());
            Assert.Equal(5, afbeelding.Left);
            Assert.Equal(new byte[] { 1, 2 }, afbeelding.EmbeddedImage.Data);
            Assert.Equal("[=Factuur_Referentie]", Assert.IsType<Fd.ReportText>(kopie.FactuurReport.Elements.Single()).Text);
            Assert.False(kopie.FactuurReport.IsSpecificatie);
            Assert.True(kopie.FactuurspecificatieReport.IsSpecificatie);
        }
    }
}
