/*
 * Plain data holder for the metadata of a stored file: its name, extension, size in bytes and
 * creation time.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class Attachment : IAttachment
    {
        #region Properties

        /// <summary>Gets or sets the attachment identifier.</summary>
        public Guid Id { get; set; }

        public string FileName { get; set; }

        public string FileExtension { get; set; }

        public long FileSize { get; set; }

        public DateTimeOffset Created { get; set; }

        #endregion
    }
}
