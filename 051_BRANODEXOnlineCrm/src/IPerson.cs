using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a person.
    /// </summary>
    public interface IPerson : IEquatable<IPerson>, ICloneable
    {
        /// <summary>
        /// Identifier of the person.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Gender of this person.
        /// </summary>
        int? Gender { get; set; }

        /// <summary>
        /// Identifier of the salutation.
        /// </summary>
        Guid SalutationId { get; set; }

        /// <summary>
        /// Email address.
        /// </summary>
        string Email { get; set; }

        /// <summary>
        /// Mobile phone number.
        /// </summary>
        string MobilePhoneNumber { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }

        /// <summary>
        /// Modification date.
        /// </summary>
        DateTimeOffset Modified { get; set; }

        /// <summary>
        /// Last name.
        /// </summary>
        string LastName { get; set; }

        /// <summary>
        /// Middle name.
        /// </summary>
        string MiddleName { get; set; }

        /// <summary>
        /// First name.
        /// </summary>
        string FirstName { get; set; }

        /// <summary>
        /// Initials.
        /// </summary>
        string Initials { get; set; }

        /// <summary>
        /// Date of birth.
        /// </summary>
        DateTimeOffset? DateOfBirth { get; set; }

        /// <summary>
        /// Date of death.
        /// </summary>
        DateTimeOffset? DateOfDeath { get; set; }

        /// <summary>
        /// Dutch citizen service number (BSN).
        /// </summary>
        string BSNNumber { get; set; }

        /// <summary>
        /// Titles before.
        /// </summary>
        Guid? TitlesBeforeId { get; set; }

        /// <summary>
        /// Titles after.
        /// </summary>
        Guid? TitlesAfterId { get; set; }

        /// <summary>
        /// Place of birth.
        /// </summary>
        string BirthPlace { get; set; }

        /// <summary>
        /// LinkedIn profile.
        /// </summary>
        string LinkedIn { get; set; }

        /// <summary>
        /// Instagram profile.
        /// </summary>
        string Instagram { get; set; }

        /// <summary>
        /// Facebook profile.
        /// </summary>
        string Facebook { get; set; }

        /// <summary>
        /// Twitter profile.
        /// </summary>
        string Twitter { get; set; }

        /// <summary>
        /// Status.
        /// </summary>
        int Status { get; set; }

        /// <summary>
        /// Owner.
        /// </summary>
        Guid? OwnerId { get; set; }
    }
}
