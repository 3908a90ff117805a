using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a contact department.
    /// </summary>
    public interface IContactDepartment
    {
        /// <summary>
        /// Identifier of the contact department.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Name of the contact department.
        /// </summary>
        string Name { get; set; }

        /// <summary>
        /// Description of the contact department.
        /// </summary>
        string Description { get; set; }

        /// <summary>
        /// Determines whether the contact department is disabled.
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
