namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents the online DigiRecord Client API
    /// </summary>
    public interface IDigiRecordClient
    {
        /// <summary>
        /// Gets the dossier provider for this client.
        /// </summary>
        IDossierProvider Dossiers { get; }

        /// <summary>
        /// Gets the folder provider for this client.
        /// </summary>
        IFolderProvider Folders { get; }

        /// <summary>
        /// Gets the document manager for this client.
        /// </summary>
        IDocumentManager Documents { get; }

        /// <summary>
        /// Gets the workflow template provider for this client.
        /// </summary>
        IWorkflowTemplateProvider WorkflowTemplates { get; }

        /// <summary>
        /// Gets the workflow manager for this client.
        /// </summary>
        IWorkflowManager Workflows { get; }
    }
}
