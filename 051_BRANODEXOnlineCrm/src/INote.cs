using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a note.
    /// </summary>
    public interface INote
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Title.
        /// </summary>
        string Title { get; set; }

        /// <summary>
        /// Description.
        /// </summary>
        string DescriptionHtml { get; set; }

        /// <summary>
        /// Description plain text.
        /// </summary>
        string DescriptionText { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }
    }
}
