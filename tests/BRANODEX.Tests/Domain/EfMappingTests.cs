using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;
using System.Xml.Linq;
using BRANODEX.Domain;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Domain
{
    [Collection("ConfigService")]
    public class EfMappingTests
    {
        /// <summary>The store columns a context's model (built without a server) reads from a table.</summary>
        private static string[] Columns(Type contextType, string table)
        {
            // The context comes first: it sets the suite's EF configuration, which a model builder made before it would lock out.
            var context = (DbContext)contextType.GetMethod("CreateDbContext").Invoke(null, new object[] { "Data Source=localhost;Initial Catalog=Niet" });
            var builder = new DbModelBuilder();
            foreach (var set in contextType.GetProperties().Where(p => p.PropertyType.IsGenericType && p.PropertyType.GetGenericTypeDefinition() == typeof(DbSet<>)))
                builder.RegisterEntityType(set.PropertyType.GetGenericArguments()[0]);
            using (context)
                contextType.GetMethod("OnModelCreating", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(context, new object[] { builder });
            var edmx = new StringWriter();
            using (var writer = XmlWriter.Create(edmx))
                EdmxWriter.WriteEdmx(builder.Build(new DbProviderInfo("System.Data.SqlClient", "2008")), writer);
            XNamespace ssdl = "http://schemas.microsoft.com/ado/2009/11/edm/ssdl";
            var doc = XDocument.Parse(edmx.ToString());
            string type = ((string)doc.Descendants(ssdl + "EntitySet").Single(s => (string)s.Attribute("Table") == table).Attribute("EntityType")).Split('.').Last();
            return doc.Descendants(ssdl + "EntityType").Single(t => (string)t.Attribute("Name") == type)
                .Elements(ssdl + "Property").Select(p => (string)p.Attribute("Name")).ToArray();
        }

        private static void ReadsAsTheSqlNames(IEnumerable<string> columns, string[] sqlNames, string[] propertyNames)
        {
            Assert.Empty(sqlNames.Except(columns));
            Assert.Empty(propertyNames.Intersect(columns));
        }

        [Fact]
        public void ContextsReadTheColumnsTheSuitesSqlNames()
        {
            using (new ConfigSandbox())
            {
                ReadsAsTheSqlNames(Columns(typeof(Entities), "tblNAW"), new[] { "RelatieID", "BedrijfsNaam", "TelNr", "FaxNr", "Entiteit" },
                    new[] { "ID", "Naam", "Telefoonnummer", "Faxnummer", "EntiteitID", "HasLinkedPmOnlineCrmContacts" });
                ReadsAsTheSqlNames(Columns(typeof(Entities), "tblPersoneelEigen"), new[] { "PersoonID", "Inlognaam", "NaamPersoneel" }, new[] { "ID" });
                ReadsAsTheSqlNames(Columns(typeof(Entities), "tblPMReport"), new[] { "RelatieID", "chkOnzekerheidContinuiteit", "chkAndereEenheid", "AccountantAanhefID", "AantalMedewJaar1" },
                    new[] { "IsOnzekerheidContinuiteit", "IsAndereEenheid", "Aanhef_ID", "Aanhef_ID1", "Aanhef_ID2", "Aanhef_ID3", "Aanhef_ID4" });
                foreach (var table in new[] { "Leveranciers", "Adviseurs" })
                    ReadsAsTheSqlNames(Columns(typeof(Entities), table), new[] { "RelatieID", "Vervallen" }, new[] { "ID", "IsVervallen" });
                ReadsAsTheSqlNames(Columns(typeof(BRANODEX.Facturatie.Domain.Entities), "tblFacturen"), new[] { "AfspraakID", "FactuurstatusID", "PdfData", "SpecificatiePdfData" },
                    new[] { "AllPropertiesLoaded", "FactuurdossierInformation", "Factuurafspraak_ID", "Factuurafspraak_ID1" });
                ReadsAsTheSqlNames(Columns(typeof(BRANODEX.Facturatie.Domain.Entities), "tblNAW"), new[] { "RelatieID", "BedrijfsNaam", "TelNr" }, new[] { "ID", "Naam" });
                ReadsAsTheSqlNames(Columns(typeof(BRANODEX.ModelRegistratie.Entities), "tblPersoneelEigen"), new[] { "PersoonID", "Man/vrouw" }, new[] { "ID", "Man_vrouw" });
                ReadsAsTheSqlNames(Columns(typeof(BRANODEX.ModelRegistratie.Entities), "Leveranciers"), new[] { "RelatieID", "Vervallen" }, new[] { "ID", "tblNAW_ID" });
                ReadsAsTheSqlNames(Columns(typeof(BRANODEX.ModelRegistratie.Entities), "tblPostUitgaand"), new[] { "E-mail" }, new[] { "E_mail" });
            }
        }

        [Fact]
        public void PeriodDataMovesOnePeriodBackOrForward()
        {
            var configuratie = new PmReportBasisConfiguratie { AantalMedewJaar1 = 1.5m, AantalMedewJaar2 = 2m, AantalMedewJaar3 = 3m };

            configuratie.CopyPeriodeGegevens(true);
            Assert.Equal(new decimal?[] { 2m, 3m, 3m }, new[] { configuratie.AantalMedewJaar1, configuratie.AantalMedewJaar2, configuratie.AantalMedewJaar3 });

            configuratie.AantalMedewJaar1 = 4m;
            configuratie.CopyPeriodeGegevens(false);
            Assert.Equal(new decimal?[] { 4m, 4m, 3m }, new[] { configuratie.AantalMedewJaar1, configuratie.AantalMedewJaar2, configuratie.AantalMedewJaar3 });
        }
    }
}
