extern alias file;

using System;
using System.IO;
using System.Linq;
using BRANODEX.Configuration;
using file::BRANODEX.File.DocMaker;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Core;
using BRANODEX.Tests.TordeLix;
using Microsoft.Win32;
using Xunit;

namespace BRANODEX.Tests.Documents
{
    [Collection("ConfigService")]
    public class DocMakerTests
    {
        private const string DocMakerKey = @"SOFTWARE\WelraLor\BRANODEX-Record\Data";

        [Fact]
        public void ADocumentForARelationIsMadeFromATemplateFromTheDocMakerSettingsWithItsFieldsFilled()
        {
            using (var sandbox = new ConfigSandbox())
            using (var key = Registry.CurrentUser.CreateSubKey(DocMakerKey))
            {
                var sjablonen = Path.Combine(sandbox.Root, "Sjablonen");
                Directory.CreateDirectory(sjablonen);
                var sjabloon = Path.Combine(sjablonen, "Offerte.dotx");
                System.IO.File.WriteAllText(sjabloon, "{DOCVARIABLE BedrijfsNaamTav}\n{DOCVARIABLE BriefAdres}\n{DOCVARIABLE Datum}\n{DOCVARIABLE BriefAanhef}\nBetreft: {DOCVARIABLE Onderwerp} ({DOCVARIABLE PoststuknummerUit})\n{DOCVARIABLE Groet}\n{DOCVARIABLE AfzenderNaam}{DOCVARIABLE Handtekening}");
                key.SetValue("DocMakerSjablonenPad", sjablonen);
                key.SetValue("DocMakerDateFormat", "d MMMM yyyy");
                try
                {
                    var docMaker = new ClsDocMakerCreate();
                    docMaker.GetDefaultValuesFromDocMakerRegistry();
                    docMaker.doc_strZoekcode = "ABC";
                    docMaker.doc_strAdresNaam = "Jansen BV";
                    docMaker.doc_strCPNaam = "P. de Vries";
                    docMaker.doc_strAdres = "Dorpsstraat 1";
                    docMaker.doc_strAanhef = "Geachte heer De Vries,";
                    docMaker.doc_sOnderwerp = "Offerte 2024";
                    docMaker.doc_sReservedPoststuknummerUIT = "42";
                    docMaker.doc_sAfzenderNaam = "K. Bakker";
                    docMaker.doc_dDatum = new DateTime(2024, 3, 5);

                    var document = docMaker.MaakDocument(Path.Combine(docMaker.doc_sDocMakerSjabloonLocatie, "Offerte.dotx"));
                    var pdf = docMaker.ConvertWordToPDF(document);

                    Assert.StartsWith("Offerte_ABC_", Path.GetFileName(document));
                    Assert.EndsWith(".docx", document);
                    Assert.Equal("Jansen BV\nT.a.v. P. de Vries\nDorpsstraat 1\n5 maart 2024\nGeachte heer De Vries,\nBetreft: Offerte 2024 (42)\nMet vriendelijke groet,\nK. BakkerFout! Er is geen documentvariabele opgegeven.",
                        System.IO.File.ReadAllText(pdf).Replace("\r", ""));
                    Assert.Equal(".docm", docMaker.GetDocumentExtensie("Brief.dotm"));
                }
                finally
                {
                    Registry.CurrentUser.DeleteSubKeyTree(@"SOFTWARE\WelraLor\BRANODEX-Record", false);
                }
            }
        }

        [Fact]
        public void ChoosingAMailCodeGivesTheBatchTheRelationsOfTheContactsThatCarryIt()
        {
            using (new ConfigSandbox())
            {
                var db = OdbcTestDatabase.Create(
                    "CREATE TABLE tblMailcodes (ID INTEGER, Omschrijving VARCHAR(40))",
                    "CREATE TABLE tblRelatieContactpersoonMailcodes (ID INTEGER, RelatieContactpersoonID INTEGER, MailcodeID INTEGER)",
                    "CREATE TABLE tblRelatieContactpersonen (ID INTEGER, RelatieID INTEGER, PersoonID INTEGER, IsVervallen BIT)",
                    "CREATE TABLE tblNAW (RelatieID INTEGER, Zoekcode VARCHAR(20))",
                    "INSERT INTO tblMailcodes VALUES (7, 'Nieuwsbrief'), (8, 'Kerstkaart')",
                    "INSERT INTO tblNAW VALUES (10, 'JANSEN'), (11, 'PIETERS'), (12, 'KLAASSEN'), (13, 'BAKKER')",
                    "INSERT INTO tblRelatieContactpersonen VALUES (1, 10, 100, 0), (2, 11, 101, 1), (3, 12, 102, 0), (4, 13, 103, 0)",
                    "INSERT INTO tblRelatieContactpersoonMailcodes VALUES (1, 1, 7), (2, 2, 7), (3, 3, 8), (4, 4, 7)");
                typeof(ConfigService).GetField("_odbcConnectionString", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .SetValue(ConfigService.Current, db.ConnectionString);
                // The DocMaker tab of the mail module, without its view; choosing the mail code runs this step.
                var docMaker = Venster.Zonder<ctrlMultiDoc20>();

                Venster.Roep(docMaker, "KiesRelaties", 7);

                // What Genereren passes to CreateMultiDocs.
                Assert.Equal(new[] { "13 103 BAKKER", "10 100 JANSEN" },
                    docMaker.pub_dtRelaties.Rows.Cast<System.Data.DataRow>().Select(r => $"{r["RelatieID"]} {r["PersoonID"]} {r["Zoekcode"]}"));
                Assert.Equal(("Mailcodes", "7"), (docMaker.pub_sMailbron, docMaker.pub_sMailbronID));
            }
        }

        [Fact]
        public void AnUnregisteredFileInAClientsFolderIsListedWithTheDateItWasLastChanged()
        {
            using (var sandbox = new ConfigSandbox())
            {
                var dossier = Path.Combine(sandbox.Root, "Dossiers");
                sandbox.Server(("DigitaalDossier", dossier));
                var map = Path.Combine(dossier, "ABC");
                Directory.CreateDirectory(map);
                var brief = Path.Combine(map, "Brief.pdf");
                System.IO.File.WriteAllText(brief, "brief");
                System.IO.File.SetLastWriteTime(brief, new DateTime(2020, 1, 15, 10, 0, 0));
                System.IO.File.SetLastAccessTime(brief, new DateTime(2024, 6, 1, 10, 0, 0));
                // The search takes the client's search code from the folder up to a backslash; a path here has none,
                // so the client's whole folder is its search code.
                var db = OdbcTestDatabase.Create(
                    "CREATE TABLE tblNAW (RelatieID INTEGER, Zoekcode VARCHAR(255))",
                    "CREATE TABLE tblDocs (Doc_id INTEGER, Rel_id INTEGER, Naam VARCHAR(255), Pad VARCHAR(255))",
                    "CREATE TABLE tblDocMakerBatchDocs (Bestandsnaam VARCHAR(255), Bestandspad VARCHAR(255))",
                    "INSERT INTO tblNAW VALUES (10, '" + map + "')");
                typeof(ConfigService).GetField("_odbcConnectionString", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .SetValue(ConfigService.Current, db.ConnectionString);

                var gevonden = new ClsFileSearch().Dt_OngeregistreerdeBestanden(map, map).Rows.Cast<System.Data.DataRow>().Single();

                Assert.Equal(("10", "Brief.pdf"), ((string)gevonden["RelatieID"], (string)gevonden["DocumentNaam"]));
                Assert.Equal((new DateTime(2020, 1, 15), "15-01-2020"), (((DateTime)gevonden["WijzigingsDatum"]).Date, (string)gevonden["WijzigingsDatumString"]));
            }
        }

        [Fact]
        public void ThePdfGoesIntoAMailFromTheOutlookTemplateSentFromTheSendersAccount()
        {
            using (var sandbox = new ConfigSandbox())
            {
                var store = Path.Combine(sandbox.Root, "Outlook");
                Directory.CreateDirectory(store);
                Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", store);
                try
                {
                    System.IO.File.WriteAllText(Path.Combine(store, "accounts.txt"), "k.bakker@kantoor.example\n");
                    var sjabloon = Path.Combine(sandbox.Root, "Mail.oft");
                    System.IO.File.WriteAllText(sjabloon, "To: \nSubject: \n\nBijgaand ontvangt u onze brief.");
                    var pdf = Path.Combine(sandbox.Root, "Brief.pdf");
                    System.IO.File.WriteAllText(pdf, "%PDF brief");

                    var msg = new ClsDocMakerCreate().AttachPDF_ToMail(sjabloon, pdf, "K.Bakker@kantoor.example", "jansen@klant.example", "Uw offerte");
                    System.IO.File.Delete(pdf);
                    var mail = (Microsoft.Office.Interop.Outlook.MailItem)new Microsoft.Office.Interop.Outlook.Application().CreateItemFromTemplate(msg);

                    Assert.Equal(Path.ChangeExtension(pdf, ".msg"), msg);
                    Assert.Equal(("jansen@klant.example", "Uw offerte", "k.bakker@kantoor.example"), (mail.To, mail.Subject, mail.SendUsingAccount.SmtpAddress));
                    Assert.Equal("Bijgaand ontvangt u onze brief.", mail.Body);
                    Assert.Equal("%PDF brief", System.IO.File.ReadAllText(mail.Attachments[1].PathName));
                }
                finally
                {
                    Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", null);
                }
            }
        }
    }
}
