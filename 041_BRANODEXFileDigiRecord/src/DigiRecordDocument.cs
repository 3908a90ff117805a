using System;
using BRANODEX.CompositeControls;
using BRANODEX.Online.DigiRecord;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// A document stored in DigiRecord; Name is its file name, extension included.
    /// </summary>
    public class DigiRecordDocument : IDocument, IEntity<Guid>
    {
        private readonly Document _document;

        public DigiRecordDocument(Document document)
        {
            _document = document ?? throw new ArgumentNullException(nameof(document));
        }

        public Guid Id => _document.Id;

        public Guid DossierId => _document.DossierId;

        public Guid FolderId => _document.FolderId;

        public string Name => GetFileName(_document);

        public Uri Uri => _document.Uri;

        /// <summary>
        /// DigiRecord keeps the extension apart; a name that ends with it already keeps it once.
        /// </summary>
        internal static string GetFileName(Document document)
        {
            var name = document.Name ?? string.Empty;
            var extension = document.FileExtension ?? string.Empty;
            return name.EndsWith(extension, StringComparison.OrdinalIgnoreCase) ? name : name + extension;
        }
    }
}
