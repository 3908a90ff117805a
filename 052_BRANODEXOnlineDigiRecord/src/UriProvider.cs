using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Builds the addresses of the DigiRecord API (<c>_api/...</c>) and of its web pages, relative
    /// to the licensee's base address.
    /// </summary>
    internal sealed class UriProvider : IUriProvider
    {
        private readonly Uri _baseUri;

        public UriProvider(Uri baseUri)
        {
            _baseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
        }

        #region Dossiers

        public Uri GetDossiersUri(int pageNumber, int pageSize)
        {
            return new Uri(_baseUri, $"_api/dossiers?{GetPaginationQueryString(pageNumber, pageSize)}");
        }

        public Uri GetDossierUri(Guid dossierId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}");
        }

        #endregion

        #region Folders

        public Uri GetFoldersUri(Guid dossierId, Guid folderId, int pageNumber, int pageSize)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/folders?{GetPaginationQueryString(pageNumber, pageSize)}");
        }

        public Uri GetFolderUri(Guid dossierId, Guid folderId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}");
        }

        #endregion

        #region Documents

        public Uri GetDocumentsUri(Guid dossierId, Guid folderId, int pageNumber, int pageSize)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents?{GetPaginationQueryString(pageNumber, pageSize)}");
        }

        public Uri GetDocumentUri(Guid dossierId, Guid folderId, Guid documentId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents/{documentId}");
        }

        public Uri GetDocumentFileContentUri(Guid dossierId, Guid folderId, Guid documentId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents/{documentId}/content");
        }

        public Uri GetCreateDocumentUri(Guid dossierId, Guid folderId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents");
        }

        public Uri GetLocateDocumentUri(Guid documentId)
        {
            return new Uri(_baseUri, $"_api/documents/{documentId}");
        }

        public Uri GetBrowseDocumentUri(Guid documentId)
        {
            // The web page of the document, not an API address.
            return new Uri(_baseUri, $"documents/{documentId}");
        }

        #endregion

        #region Workflows

        public Uri GetWorkflowTemplatesUri(Guid dossierId, int pageNumber, int pageSize)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/workflowtemplates?{GetPaginationQueryString(pageNumber, pageSize)}");
        }

        public Uri GetWorkflowTemplateUri(Guid dossierId, Guid workflowTemplateId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/workflowtemplates/{workflowTemplateId}");
        }

        public Uri GetDocumentWorkflowsUri(Guid dossierId, Guid folderId, Guid documentId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents/{documentId}/workflows");
        }

        public Uri GetDocumentWorkflowUri(Guid dossierId, Guid folderId, Guid documentId, Guid workFlowId)
        {
            return new Uri(_baseUri, $"_api/dossiers/{dossierId}/folders/{folderId}/documents/{documentId}/workflows/{workFlowId}");
        }

        public Uri GetCreateWorkflowUri(Guid dossierId, Guid folderId, Guid documentId)
        {
            return GetDocumentWorkflowsUri(dossierId, folderId, documentId);
        }

        #endregion

        #region Helpers

        /// <summary>
        /// Page numbers are 1-based: page 1 sends no $skip, page 3 of size 20 sends $skip=40.
        /// </summary>
        private static string GetPaginationQueryString(int pageNumber, int pageSize)
        {
            var parameters = new Dictionary<string, string>();
            if (pageNumber > 1)
            {
                parameters.Add("$skip", (pageSize * (pageNumber - 1)).ToString());
            }

            parameters.Add("$top", pageSize.ToString());
            return string.Join("&", parameters.Select(parameter => $"{WebUtility.UrlEncode(parameter.Key)}={WebUtility.UrlEncode(parameter.Value)}"));
        }

        #endregion
    }
}
