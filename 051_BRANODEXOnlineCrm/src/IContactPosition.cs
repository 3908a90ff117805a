using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a contact position.
    /// </summary>
    public interface IContactPosition
    {
        /// <summary>
        /// Identifier of the contact position.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Name of the contact position.
        /// </summary>
        string Name { get; set; }

        /// <summary>
        /// Description of the contact position.
        /// </summary>
        string Description { get; set; }

        /// <summary>
        /// Determines whether the contact position is disabled.
        /// </summary>
        bool Disabled { get; set; }

        /// <summary>
        /// Determines the order of which the entry is displayed compared to other settings.
        /// </summary>
        int OrderNo { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }

        /// <summary>
        /// Modification date.
        /// </summary>
        DateTimeOffset Modified { get; set; }
    }
}
