using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;

namespace BRANODEX.File
{
    /// <summary>
    /// A folder of a dossier.
    /// </summary>
    public interface IFolder
    {
        string Name { get; }
        Uri Uri { get; }

        IEnumerable<IFolder> GetFolders();
        IEnumerable<IDocument> GetDocuments();

        /// <summary>
        /// True when the folder holds a document with this file name (case ignored).
        /// </summary>
        bool DocumentExists(string fileName);

        IDocument CreateDocument(Stream stream, string fileName, NameValueCollection metadata);
    }
}
