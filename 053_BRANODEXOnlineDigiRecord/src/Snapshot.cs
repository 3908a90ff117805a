using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a document snapshot.
    /// </summary>
    public class Snapshot
    {
        /// <summary>
        /// Gets or sets the document identifier associated with the snapshot.
        /// </summary>
        public Guid DocumentId { get; set; }

        /// <summary>
        /// Gets or sets the snapshot creation time.
        /// </summary>
        public DateTimeOffset? SnapshotTime { get; set; }

        /// <summary>
        /// Gets or sets the url for the snapshot.
        /// </summary>
        public Uri Uri { get; set; }
    }
}
