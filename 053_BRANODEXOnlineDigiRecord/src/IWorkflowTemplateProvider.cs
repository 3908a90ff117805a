using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a workflow template provider instance for the DigiRecord Client API.
    /// </summary>
    public interface IWorkflowTemplateProvider
    {
        /// <summary>
        /// Gets a list of all <see cref="WorkflowTemplate"/> in a dossier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <returns>a list of workflow templates.</returns>
        IEnumerable<WorkflowTemplate> GetWorkflowTemplates(Guid dossierId);

        /// <summary>
        /// Gets a list of all <see cref="WorkflowTemplate"/> in a dossier asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of workflow templates.</returns>
        Task<IEnumerable<WorkflowTemplate>> GetWorkflowTemplatesAsync(Guid dossierId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all <see cref="WorkflowTemplate"/> in a dossier paged.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <returns>a list of workflow templates.</returns>
        IEnumerable<WorkflowTemplate> GetWorkflowTemplates(Guid dossierId, int pageNumber, int pageSize);

        /// <summary>
        /// Gets all <see cref="WorkflowTemplate"/> in a dossier paged asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of workflow templates.</returns>
        Task<IEnumerable<WorkflowTemplate>> GetWorkflowTemplatesAsync(Guid dossierId, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a <see cref="WorkflowTemplate"/> by its identifier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="workflowTemplateId">the indentifier of the workflow template (required).</param>
        /// <returns>the workflow template with the specified identifier.</returns>
        WorkflowTemplate GetWorkflowTemplate(Guid dossierId, Guid workflowTemplateId);

        /// <summary>
        /// Gets a <see cref="WorkflowTemplate"/> by its identifier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="workflowTemplateId">the indentifier of the workflow template (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing the workflow template with the specified identifier.</returns>
        Task<WorkflowTemplate> GetWorkflowTemplateAsync(Guid dossierId, Guid workflowTemplateId, CancellationToken cancellationToken = default);
    }
}
