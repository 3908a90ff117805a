using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a legal form.
    /// </summary>
    public interface ILegalForm
    {
        /// <summary>
        /// Identifier of the LegalForm.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Name of the legal form.
        /// </summary>
        string Name { get; set; }

        /// <summary>
        /// Description of the legal form.
        /// </summary>
        string Description { get; set; }

        /// <summary>
        /// Determines whether the legal form is disabled.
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
