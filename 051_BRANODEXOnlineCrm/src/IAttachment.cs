using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an attachment.
    /// </summary>
    public interface IAttachment
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Filename.
        /// </summary>
        string FileName { get; set; }

        /// <summary>
        /// File-extension.
        /// </summary>
        string FileExtension { get; set; }

        /// <summary>
        /// Filesize.
        /// </summary>
        long FileSize { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }
    }
}
