extern alias file;

using System;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using file::BRANODEX.File.DigiRecord;
using BRANODEX.Online.DigiRecord;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Online;
using Microsoft.Extensions.DependencyInjection;
using Xunit;

namespace BRANODEX.Tests.Documents
{
    [Collection("ConfigService")]
    public class DigiRecordSettingsTests
    {
        [Fact]
        public void LicenseeNumberAndSwitchAreSavedAndReadBack()
        {
            using (new ConfigSandbox())
            {
                var settings = new SettingsViewModel { LicenseeNumber = "12345", IsEnabled = true };
                settings.SaveCommand.Execute(null);

                var reopened = new SettingsViewModel();
                Assert.Equal(("12345", true, true), (reopened.LicenseeNumber, reopened.IsEnabled, reopened.IsAuthenticated));
                Assert.True(DigiRecordAccess.IsRegistrationEnabled());

                reopened.RestoreDefaultSettingsCommand.Execute(null);
                Assert.Equal(("12345", false), (ConfigService.Current.UserSettings.GetDigiRecordLicenseeNumber(), DigiRecordAccess.IsRegistrationEnabled()));
            }
        }

        [Fact]
        public void EditingTheNumberSwitchesOffAndAnEmptyNumberIsRemoved()
        {
            using (new ConfigSandbox())
            {
                ConfigService.Current.UserSettings.SetDigiRecordLicenseeNumber("12345");
                ConfigService.Current.UserSettings.EnableDigiRecord();
                var settings = new SettingsViewModel();

                settings.LicenseeNumber = "";
                Assert.False(settings.IsEnabled || settings.IsAuthenticated || settings.LoginCommand.CanExecute(null));
                settings.IsEnabled = true;
                settings.SaveCommand.Execute(null);

                Assert.False(DigiRecordAccess.IsConfigured());
                Assert.False(ConfigService.Current.UserSettings.IsDigiRecordEnabled());
            }
        }
    }

    public class DigiRecordUploadTests : IDisposable
    {
        private const string D = "00000000-0000-0000-0000-00000000000d", R = "00000000-0000-0000-0000-00000000000a", F = "00000000-0000-0000-0000-00000000000f", X = "00000000-0000-0000-0000-00000000000c", W = "00000000-0000-0000-0000-000000000001";
        private readonly LocalServer _server = new LocalServer();

        private sealed class LocalDigiRecord : IDigiRecordConfigurationProvider
        {
            public Uri Uri;
            public IDigiRecordConfiguration GetConfiguration(string licenseeNumber) => new global::BRANODEX.Online.DigiRecord.Configuration(Uri, "openid " + licenseeNumber);
        }

        [Fact]
        public void ADocumentIsUploadedIntoTheChosenFolderAndItsWorkflowStarted()
        {
            _server.Answer("GET /_api/dossiers?$top=50", 200, $"[{{\"id\":\"{D}\",\"name\":\"Klant A\",\"rootFolderId\":\"{R}\"}}]")
                .Answer($"GET /_api/dossiers/{D}/folders/{R}/folders?$top=50", 200, $"[{{\"id\":\"{F}\",\"name\":\"2024\",\"parentId\":\"{R}\",\"dossierId\":\"{D}\"}}]")
                .Answer($"GET /_api/dossiers/{D}/folders/{R}/documents?$top=50", 200, "[]")
                .Answer($"GET /_api/dossiers/{D}/folders/{F}/folders?$top=50", 200, "[]")
                .Answer($"GET /_api/dossiers/{D}/folders/{F}/documents?$top=50", 200, "[{\"id\":\"" + W + "\",\"name\":\"Offerte\",\"fileExtension\":\".pdf\"}]")
                .Answer($"POST /_api/dossiers/{D}/folders/{F}/documents", 201, $"{{\"id\":\"{X}\"}}")
                .Answer($"GET /_api/dossiers/{D}/folders/{F}/documents/{X}", 200, $"{{\"id\":\"{X}\",\"dossierId\":\"{D}\",\"folderId\":\"{F}\",\"name\":\"Brief\",\"fileExtension\":\".pdf\"}}")
                .Answer($"GET /_api/dossiers/{D}/workflowtemplates?$top=50", 200, $"[{{\"id\":\"{W}\",\"name\":\"Goedkeuren\"}}]")
                .Answer($"POST /_api/dossiers/{D}/folders/{F}/documents/{X}/workflows", 201, "{\"name\":\"Goedkeuren\"}");
            var httpClientFactory = new ServiceCollection().AddDigiRecordHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            var client = new DigiRecordClientFactory(httpClientFactory, new SignedIn().Client, new LocalDigiRecord { Uri = _server.Uri }).CreateClient("12345");

            // The dossier tree itself (WPF image types) does not load under Mono; its service and folders do.
            var dossier = new DossierService(client).GetDossiers().Single();
            var folder = dossier.RootFolder.GetFolders().Single();
            var templates = new WorkflowTemplateListViewModel(new WorkflowService(client));
            templates.LoadWorkFlowTemplates(dossier);

            Assert.Equal(("Klant A", "2024", "Offerte.pdf"), (dossier.Name, folder.Name, folder.GetDocuments().Single().Name));
            Assert.True(folder.DocumentExists("offerte.pdf"));
            Assert.False(folder.DocumentExists("Brief.pdf"));
            var document = folder.CreateDocument(new MemoryStream(Encoding.UTF8.GetBytes("%PDF brief")), "Brief.pdf", new NameValueCollection { { "Description", "Onderwerp: brief" } });
            templates.Items.Single().WorkflowTemplate.CreateWorkflow(document);

            Assert.Equal((Guid.Parse(X), "Brief.pdf"), (((IEntity<Guid>)document).Id, document.Name));
            var upload = _server.Received.Single(r => r.Request.StartsWith("POST") && r.Request.EndsWith("/documents"));
            Assert.Contains("%PDF brief", upload.Body);
            Assert.Contains("Onderwerp: brief", upload.Body);
            Assert.Equal($"workflowTemplateId={W}", _server.Received.Last().Body);
        }

        public void Dispose() => _server.Dispose();
    }
}
