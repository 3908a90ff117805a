/*
 * Declares how request addresses are built for dossiers, folders, documents and workflows, each
 * taking the ids of the levels above it from dossier down. Methods returning a list of several
 * items also take a page number and page size.
 */
using System;

namespace BRANODEX.Online.DigiRecord
{
    public interface IUriProvider
    {
        Uri GetDossiersUri(int pageNumber, int pageSize);
        Uri GetDossierUri(Guid dossierId);

        Uri GetFoldersUri(Guid dossierId, Guid folderId, int pageNumber, int pageSize);

        Uri GetFolderUri(Guid dossierId, Guid folderId);

        Uri GetDocumentsUri(Guid dossierId, Guid folderId, int pageNumber, int pageSize);

        Uri GetDocumentUri(Guid dossierId, Guid folderId, Guid documentId);
        
        Uri GetCreateDocumentUri(Guid dossierId, Guid folderId);



        /// <summary>
        /// Workflow templates are addressed by dossier alone, with no folder id.
        /// </summary>
        Uri GetWorkflowTemplatesUri(Guid dossierId, int pageNumber, int pageSize);

        Uri GetWorkflowTemplateUri(Guid dossierId, Guid workflowTemplateId);



        /// <summary>
        /// Document workflows need the full dossier, folder and document chain.
        /// </summary>
        Uri GetDocumentWorkflowsUri(Guid dossierId, Guid folderId, Guid documentId);

        Uri GetDocumentWorkflowUri(Guid dossierId, Guid folderId, Guid documentId, Guid workFlowId);

        Uri GetCreateWorkflowUri(Guid dossierId, Guid folderId, Guid documentId);
    }
}
