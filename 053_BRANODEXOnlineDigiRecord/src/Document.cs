using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a document.
    /// </summary>
    public class Document
    {
        /// <summary>
        /// Gets or sets the identifier of the document.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the dossier the document is contained in.
        /// </summary>
        public Guid DossierId { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the folder the document is contained in.
        /// </summary>
        public Guid FolderId { get; set; }

        /// <summary>
        /// Gets or sets the name of the document.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the size of the file.
        /// </summary>
        public long FileSize { get; set; }

        /// <summary>
        /// Gets or sets the file extension of the document.
        /// </summary>
        public string FileExtension { get; set; }

        /// <summary>
        /// Gets or sets the note/description for the document.
        /// </summary>
        public string Note { get; set; }

        /// <summary>
        /// Gets the state of the entity.
        /// </summary>
        public int DocumentState { get; set; }

        /// <summary>
        /// Gets or sets the document creation time.
        /// </summary>
        public DateTimeOffset Created { get; set; }

        /// <summary>
        /// Gets or sets the url for the document.
        /// </summary>
        public Uri Uri { get; set; }

        /// <inheritdoc />
        public override string ToString()
        {
            // ToString returns the name alone, so list and debug displays show only the name, and
            // null when no name is set.
            return Name;
        }
    }
}
