using System;
using System.Net.Http;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// The DigiRecord API of one licensee: every provider and manager shares the same HTTP client
    /// and base address.
    /// </summary>
    internal class DigiRecordClient : IDigiRecordClient
    {
        public DigiRecordClient(HttpClient httpClient, UriProvider uriProvider)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (uriProvider == null) throw new ArgumentNullException(nameof(uriProvider));

            Dossiers = new DossierProvider(httpClient, uriProvider);
            Folders = new FolderProvider(httpClient, uriProvider);
            Documents = new DocumentManager(httpClient, uriProvider);
            WorkflowTemplates = new WorkflowTemplateProvider(httpClient, uriProvider);
            Workflows = new WorkflowManager(httpClient, uriProvider);
        }

        public IDossierProvider Dossiers { get; }

        public IFolderProvider Folders { get; }

        public IDocumentManager Documents { get; }

        public IWorkflowTemplateProvider WorkflowTemplates { get; }

        public IWorkflowManager Workflows { get; }
    }
}
