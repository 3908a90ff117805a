using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a contact.
    /// </summary>
    public interface IContact : IEquatable<IContact>, ICloneable
    {
        /// <summary>
        /// Identifier of the Contact.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Identifier of the account the contact belongs to.
        /// </summary>
        Guid AccountId { get; set; }

        /// <summary>
        /// Identifier of the person the contact belongs to.
        /// </summary>
        Guid PersonId { get; set; }

        /// <summary>
        /// Email address.
        /// </summary>
        string Email { get; set; }

        /// <summary>
        /// Main phone number of the account. Also called as switch board number.
        /// </summary>
        string CommonPhoneNumber { get; set; }

        /// <summary>
        /// Direct phone number.
        /// </summary>
        string DirectPhoneNumber { get; set; }

        /// <summary>
        /// Fax number.
        /// </summary>
        string FaxNumber { get; set; }

        /// <summary>
        /// Identifier of the position of this contact.
        /// </summary>
        Guid? PositionId { get; set; }

        /// <summary>
        /// Identifier of the department the contact is part of.
        /// </summary>
        Guid? DepartmentId { get; set; }

        /// <summary>
        /// True if this contact has been set as default contact for the account  it belongs to.
        /// </summary>
        bool Default { get; set; }

        /// <summary>
        /// Date this contact was disabled. Null if this contact is currently not disabled.
        /// </summary>
        DateTimeOffset? Disabled { get; set; }
         
        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }

        /// <summary>
        /// Modification date.
        /// </summary>
        DateTimeOffset Modified { get; set; }

        /// <summary>
        /// Represents the person this contact refers to. Null if the source provider failed to populate it.
        /// </summary>
        IPerson Person { get; set; }
    }
}
