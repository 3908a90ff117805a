using System;
using System.IO;
using System.Linq;
using System.Net.Http;
using BRANODEX.Online.DigiRecord;
using Microsoft.Extensions.DependencyInjection;
using Xunit;

namespace BRANODEX.Tests.Online
{
    public class DigiRecordClientTests : IDisposable
    {
        private const string D = "00000000-0000-0000-0000-00000000000d", R = "00000000-0000-0000-0000-00000000000a", F = "00000000-0000-0000-0000-00000000000f", X = "00000000-0000-0000-0000-00000000000c";
        private readonly LocalServer _server = new LocalServer();

        internal sealed class LocalDigiRecord : IDigiRecordConfigurationProvider
        {
            public Uri Uri;
            public IDigiRecordConfiguration GetConfiguration(string licenseeNumber) => new global::BRANODEX.Online.DigiRecord.Configuration(Uri, $"openid {licenseeNumber}.DigiRecord.api");
        }

        [Fact]
        public void ListsDossiersFoldersAndDocumentsDownloadsADocumentAndStartsAWorkflow()
        {
            _server.Answer("GET /_api/dossiers?$top=50", 200, $"[{{\"id\":\"{D}\",\"name\":\"Klant A\",\"rootFolderId\":\"{R}\"}}]")
                .Answer($"GET /_api/dossiers/{D}/folders/{R}/folders?$top=50", 200, $"[{{\"id\":\"{F}\",\"name\":\"2024\",\"parentId\":\"{R}\",\"dossierId\":\"{D}\"}}]")
                .Answer($"GET /_api/dossiers/{D}/folders/{F}/documents?$top=50", 200, $"[{{\"id\":\"{X}\",\"name\":\"Jaarrekening\",\"fileExtension\":\".pdf\"}}]")
                .Answer($"GET /_api/documents/{X}", 200, $"{{\"id\":\"{X}\",\"dossierId\":\"{D}\",\"folderId\":\"{F}\"}}")
                .Answer($"GET /_api/dossiers/{D}/folders/{F}/documents/{X}/content", 200, "%PDF-1.4 jaarrekening")
                .Answer($"POST /_api/dossiers/{D}/folders/{F}/documents/{X}/workflows", 201, "{\"name\":\"Goedkeuren\",\"workflowState\":1}");
            var user = new SignedIn();
            var httpClientFactory = new ServiceCollection().AddDigiRecordHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            var client = new DigiRecordClientFactory(httpClientFactory, user.Client, new LocalDigiRecord { Uri = _server.Uri }).CreateClient("12345");
            var path = Path.GetTempFileName();

            var dossier = client.Dossiers.GetDossiers().Single();
            var folder = client.Folders.GetFolders(dossier.Id, dossier.RootFolderId).Single();
            var document = client.Documents.GetDocuments(dossier.Id, folder.Id).Single();
            client.Documents.DownloadDocument(document.Id, path);
            var workflow = client.Workflows.CreateWorkflow(dossier.Id, folder.Id, document.Id, Guid.Parse(R));

            Assert.Equal("openid 12345.DigiRecord.api", user.Scopes.Single());
            Assert.All(_server.Received, request => Assert.Equal("Bearer token-1", request.Authorization));
            Assert.Equal(("Klant A", "2024", "Jaarrekening"), (dossier.Name, folder.Name, document.ToString()));
            Assert.Equal(new Uri(_server.Uri, $"_api/dossiers/{D}/folders/{F}/documents/{X}"), document.Uri);
            Assert.Equal("%PDF-1.4 jaarrekening", File.ReadAllText(path));
            Assert.Equal(("Goedkeuren", 1), (workflow.Name, workflow.WorkflowState));
            Assert.Equal($"workflowTemplateId={R}", _server.Received.Last().Body);
            File.Delete(path);
        }

        public void Dispose() => _server.Dispose();
    }
}
