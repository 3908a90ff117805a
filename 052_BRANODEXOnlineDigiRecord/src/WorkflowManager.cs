/*
 * Creates a workflow for a document in a folder of a dossier by posting the template id as a form
 * field to a URI that UriProvider builds, using the PostFormAsync helper inherited from Client.
 * The synchronous method runs the async one on a thread-pool task and blocks until it has a
 * result.
 */
namespace BRANODEX.Online.DigiRecord
{
    internal class WorkflowManager : Client, IWorkflowManager
    {
        #region Constructors

        public WorkflowManager(System.Net.Http.HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        #endregion

        #region IWorkflowManager Members

        public Workflow CreateWorkflow(System.Guid dossierId, System.Guid folderId, System.Guid documentId, System.Guid workflowTemplateId)
        {
            // Task.Run moves the awaited work onto a thread-pool thread, so its continuations do
            // not need the caller's synchronization context while this thread blocks; no
            // cancellation token is passed.
            return System.Threading.Tasks.Task.Run(async () => await CreateWorkflowAsync(dossierId, folderId, documentId, workflowTemplateId)).GetAwaiter().GetResult();
        }

        public async System.Threading.Tasks.Task<Workflow> CreateWorkflowAsync(System.Guid dossierId, System.Guid folderId, System.Guid documentId, System.Guid workflowTemplateId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken))
        {
            var uri = UriProvider.GetCreateWorkflowUri(dossierId, folderId, documentId);
            // The template id travels as a form field, not in the URI, in the default Guid text
            // form of 32 hex digits with hyphens.
            var parameters = new System.Collections.Generic.Dictionary<string, string>
            {
                { "workflowTemplateId", workflowTemplateId.ToString() },
            };

            return await PostFormAsync<Workflow>(uri, parameters, cancellationToken);
        }

        #endregion
    }
}
