using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a workflow manager instance for the DigiRecord Client API.
    /// </summary>
    public interface IWorkflowManager
    {
        /// <summary>
        /// Creates a new workflow.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <param name="workflowTemplateId">the identifier of the workflow template (required).</param>
        /// <returns>a new workflow representing the result.</returns>
        Workflow CreateWorkflow(Guid dossierId, Guid folderId, Guid documentId, Guid workflowTemplateId);

        /// <summary>
        /// Creates a new workflow asynchronously.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <param name="workflowTemplateId">the identifier of the workflow template (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a new workflow representing the result.</returns>
        Task<Workflow> CreateWorkflowAsync(Guid dossierId, Guid folderId, Guid documentId, Guid workflowTemplateId, CancellationToken cancellationToken = default);
    }
}
