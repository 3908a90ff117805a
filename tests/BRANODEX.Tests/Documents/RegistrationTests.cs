extern alias file;

using System;
using System.Collections.Specialized;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Linq;
using System.Text;
using file::BRANODEX.File.RecordFile;
using file::BRANODEX.File.Registration;
using BRANODEX.ModelRegistratie;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Documents
{
    [Collection("ConfigService")]
    public class RecordFileTests
    {
        [Fact]
        public void TheRelationsDossierFolderShowsItsFilesAndTakesANewDocument()
        {
            using (var sandbox = new ConfigSandbox())
            {
                var dossiers = Path.Combine(sandbox.Root, "Dossiers");
                sandbox.Server(("DigitaalDossier", dossiers));
                var relation = new Relatie { ID = 7, ZoekCode = "ABC", DossierSchemaNr = 2 };
                var inFolder = Path.Combine(relation.DossierDirectoryPath(), "In");
                Directory.CreateDirectory(inFolder);
                System.IO.File.WriteAllText(Path.Combine(inFolder, "Brief.pdf"), "brief");
                System.IO.File.WriteAllText(Path.Combine(inFolder, "~$Brief.docx"), "lock");

                var root = new FileSystemService(new FileProvider()).GetFolder(relation.DossierDirectoryPath());
                var folder = root.GetFolders().Single();
                var document = folder.CreateDocument(new MemoryStream(Encoding.UTF8.GetBytes("offerte")), "Offerte.pdf", new NameValueCollection());

                Assert.Equal(Path.Combine(dossiers, "ABC"), relation.DossierDirectoryPath());
                Assert.Equal(("In", inFolder), (folder.Name, folder.Uri.LocalPath));
                Assert.Equal(new[] { "Brief.pdf", "Offerte.pdf" }, folder.GetDocuments().Select(d => d.Name));
                Assert.True(folder.DocumentExists("Offerte.pdf"));
                Assert.Equal("offerte", System.IO.File.ReadAllText(document.Uri.LocalPath));
                Assert.Throws<IOException>(() => folder.CreateDocument(new MemoryStream(), "Brief.pdf", null));
            }
        }

        [Fact]
        public void PathsInsideTheDossierAreWrittenRelativeToIt()
        {
            var dossier = Path.Combine("x", "Dossiers");
            var file = Path.Combine(dossier, "ABC", "In", "Brief.pdf");

            Assert.True(file.IsSubPathOf(dossier + Path.DirectorySeparatorChar));
            Assert.False(dossier.IsSubPathOf(dossier));
            Assert.False((dossier + "2").IsSubPathOf(dossier));
            Assert.Equal(Path.Combine("ABC", "In", "Brief.pdf"), file.RelativePathTo(dossier).RemoveLeadingDirectorySeparator());
            Assert.Equal("elders", "elders".RelativePathTo(dossier));
        }

        [Fact]
        public void TheDefaultFolderEndingInTheYearFolderGetsTheYearAppendedOnlyThere()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("RegisterDocument.DefaultPaths.Bestand", "2:Jaarstukken\\Jaar"));

                using (var settings = new SettingsViewModel())
                {
                    Assert.Equal($"\\Jaarstukken\\Jaar\\{DateTime.Today.Year}\\", settings.GetDefaultDirectoryPath(new Relatie { DossierSchemaNr = 2 }, MailFlow.File, true));
                }
            }
        }
    }

    [Collection("ConfigService")]
    public class RegistrationTextTests
    {
        private class Registratie
        {
            [LocalizedRequired, LocalizedDisplayName("Document_Subject_DisplayName")]
            public string Onderwerp { get; set; }
        }

        [Fact]
        public void MessagesComeFromTheRegistrationTexts()
        {
            using (new ConfigSandbox())
            {
                var results = new System.Collections.Generic.List<ValidationResult>();
                var registratie = new Registratie();
                Validator.TryValidateObject(registratie, new ValidationContext(registratie), results, true);

                Assert.Equal("Onderwerp is verplicht.", results.Single().ErrorMessage);
                Assert.Equal("[nl-NL]:[Onbekend]", LocalizationSource.Instance["Onbekend"]);
            }
        }
    }
}
