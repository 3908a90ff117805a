/*
 * Reads the workflow templates of a dossier through Client's GetAsync, with request URIs from
 * UriProvider. The paged read sets DossierId and Uri on each template it returns. The unpaged read
 * calls the paged one repeatedly and gathers the pages into one list. Each synchronous method runs
 * its async counterpart on a thread-pool task and blocks for the result.
 */
using System.Linq;

namespace BRANODEX.Online.DigiRecord
{
    internal class WorkflowTemplateProvider : Client, IWorkflowTemplateProvider
    {
        #region Constructors

        public WorkflowTemplateProvider(System.Net.Http.HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        #endregion

        #region IWorkflowTemplateProvider Members

        public System.Collections.Generic.IEnumerable<WorkflowTemplate> GetWorkflowTemplates(System.Guid dossierId)
        {
            return System.Threading.Tasks.Task.Run(async () => await GetWorkflowTemplatesAsync(dossierId)).GetAwaiter().GetResult();
        }

        public async System.Threading.Tasks.Task<System.Collections.Generic.IEnumerable<WorkflowTemplate>> GetWorkflowTemplatesAsync(System.Guid dossierId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken))
        {
            var result = new System.Collections.Generic.List<WorkflowTemplate>();
            // Page numbers start at 1.
            var pageNumber = 1;
            int count;
            // Pages are fetched until one comes back shorter than PageSize; with PageSize 50,
            // pages of 50, 50 and 12 give three requests and 112 templates, while exactly 100
            // templates need a third request that returns 0 items.
            do
            {
                var page = (await GetWorkflowTemplatesAsync(dossierId, pageNumber, PageSize, cancellationToken)).ToList();
                count = page.Count;
                result.AddRange(page);

                // The page number only advances after a full page, which is also the only case in
                // which the loop continues.
                if (count == PageSize)
                {
                    pageNumber++;
                }

            } while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// Blocks for a single page, using the page size given by the caller rather than PageSize.
        /// </summary>
        public System.Collections.Generic.IEnumerable<WorkflowTemplate> GetWorkflowTemplates(System.Guid dossierId, int pageNumber, int pageSize)
        {
            return System.Threading.Tasks.Task.Run(async () => await GetWorkflowTemplatesAsync(dossierId, pageNumber, pageSize)).GetAwaiter().GetResult();
        }

        public async System.Threading.Tasks.Task<System.Collections.Generic.IEnumerable<WorkflowTemplate>> GetWorkflowTemplatesAsync(System.Guid dossierId, int pageNumber, int pageSize, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken))
        {
            var uri = UriProvider.GetWorkflowTemplatesUri(dossierId, pageNumber, pageSize);

            var result = await GetAsync<WorkflowTemplate[]>(uri, cancellationToken);
            foreach (var item in result)
            {
                // Each template is given the dossier id passed in, and a Uri built from that
                // dossier and the template's own Id.
                item.DossierId = dossierId;
                item.Uri = UriProvider.GetWorkflowTemplateUri(dossierId, item.Id);
            }
            return result;
        }

        public WorkflowTemplate GetWorkflowTemplate(System.Guid dossierId, System.Guid workflowTemplateId)
        {
            return System.Threading.Tasks.Task.Run(async () => await GetWorkflowTemplateAsync(dossierId, workflowTemplateId)).GetAwaiter().GetResult();
        }

        public async System.Threading.Tasks.Task<WorkflowTemplate> GetWorkflowTemplateAsync(System.Guid dossierId, System.Guid workflowTemplateId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken))
        {
            var requestUri = UriProvider.GetWorkflowTemplateUri(dossierId, workflowTemplateId);

            var result = await GetAsync<WorkflowTemplate>(requestUri, cancellationToken);
            // A null result is passed on as null, so no Uri is set on it.
            if (result == null)
            {
                return null;
            }
            // The Uri is set to the same URI the template was requested from.
            result.Uri = requestUri;
            return result;
        }

        #endregion
    }
}
