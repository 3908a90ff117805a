/*
 * Models a person record and the rules used to check it through data annotations. Gender, LastName
 * and OwnerId are marked Required. The text fields have length limits, and the social media fields
 * must also be valid URLs. Unlike Contact, the string properties store their input as given,
 * without trimming or blank-to-null conversion. Equals compares the data fields in a fixed order
 * and ignores the timestamps. Clone makes a copy of every property. ToString uses the GetFullName
 * extension.
 */
namespace BRANODEX.Online.Crm
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Online.Crm.Resources;

    public class Person : IPerson, IEquatable<IPerson>, ICloneable
    {
        #region Properties

        public Guid Id { get; set; }

        /// <summary>
        /// Gender is nullable so that a value that was never supplied stays null and fails the
        /// Required check, instead of silently becoming 0.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Gender))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        public int? Gender { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Salutation))]
        public Guid SalutationId { get; set; }

        /// <summary>
        /// No normalization is done here, so surrounding spaces stay in the value and count toward
        /// the 128-character limit.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Email))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        [EmailAddress(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Email))]
        public string Email { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(MobilePhoneNumber))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string MobilePhoneNumber { get; set; }

        /// <summary>
        /// Created and Modified are copied by Clone but ignored by Equals.
        /// </summary>
        public DateTimeOffset Created { get; set; }
        
        public DateTimeOffset Modified { get; set; }
        
        /// <summary>
        /// LastName is the only required name part. FirstName and MiddleName may be null.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(LastName))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(256, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string LastName { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(MiddleName))]
        [StringLength(32, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string MiddleName { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(FirstName))]
        [StringLength(256, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string FirstName { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Initials))]
        [StringLength(10, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string Initials { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DateOfBirth))]
        public DateTimeOffset? DateOfBirth { get; set; }
        
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DateOfDeath))]
        public DateTimeOffset? DateOfDeath { get; set; }
        
        /// <summary>
        /// Free text with a 64-character limit. It is compared ordinally in Equals.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(BSNNumber))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string BSNNumber { get; set; }

        /// <summary>
        /// The titles before and after the name are stored as optional references to list entries,
        /// not as text.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(TitlesBefore))]
        public Guid? TitlesBeforeId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(TitlesAfter))]
        public Guid? TitlesAfterId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(BirthPlace))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string BirthPlace { get; set; }

        /// <summary>
        /// Each social media field must pass both the Url check and the 128-character limit. A null
        /// value passes both checks.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(LinkedIn))]
        [Url(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Url))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string LinkedIn { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Instagram))]
        [Url(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Url))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))] 
        public string Instagram { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Facebook))]
        [Url(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Url))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string Facebook { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Twitter))]
        [Url(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Url))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string Twitter { get; set; }

        /// <summary>
        /// Status is shown under the PersonState display name.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.PersonState))]
        public int Status { get; set; }

        /// <summary>
        /// OwnerId is nullable so that a missing owner is caught by the Required check.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.PersonOwner))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        public Guid? OwnerId { get; set; }

        #endregion

        #region Equatable

        /// <summary>
        /// Value equality over every data property except Created and Modified.
        /// </summary>
        public bool Equals(IPerson other)
        {
            // A null argument never equals an existing instance.
            if (other is null)
            {
                return false;
            }

            // Person does not overload ==, so this is a reference check that returns early for the
            // same object.
            if (this == other)
            {
                return true;
            }

            // The comparisons stop at the first difference. Strings use ordinal, case-sensitive
            // comparison, so "Smith" and "smith" are not equal.
            return this.IdEquals(other) &&
                this.GenderEquals(other) &&
                this.SalutationIdEquals(other) &&
                this.EmailEquals(other, StringComparison.Ordinal) &&
                this.MobilePhoneNumberEquals(other, StringComparison.Ordinal) &&
                this.LastNameEquals(other, StringComparison.Ordinal) &&
                this.MiddleNameEquals(other, StringComparison.Ordinal) &&
                this.FirstNameEquals(other, StringComparison.Ordinal) &&
                this.InitialsEquals(other, StringComparison.Ordinal) &&
                this.DateOfBirthEquals(other) &&
                this.DateOfDeathEquals(other) &&
                this.BsnNumberEquals(other, StringComparison.Ordinal) &&
                this.TitlesBeforeIdEquals(other) &&
                this.TitlesAfterIdEquals(other) &&
                this.BirthPlaceEquals(other, StringComparison.Ordinal) &&
                this.LinkedInEquals(other, StringComparison.Ordinal) &&
                this.InstagramEquals(other, StringComparison.Ordinal) &&
                this.FacebookEquals(other, StringComparison.Ordinal) &&
                this.TwitterEquals(other, StringComparison.Ordinal) &&
                this.StatusEquals(other) &&
                this.OwnerIdEquals(other);
        }

        #endregion

        #region Clone

        public object Clone()
        {
            // Every property is either a value type, a nullable value type or an immutable string,
            // so copying them one by one gives a copy that shares no mutable state with the
            // source.
            return new Person()
            {
                Id = Id,
                Gender = Gender,
                SalutationId = SalutationId,
                Email = Email,
                MobilePhoneNumber = MobilePhoneNumber,
                Created = Created,
                Modified = Modified,
                LastName = LastName,
                MiddleName = MiddleName,
                FirstName = FirstName,
                Initials = Initials,
                DateOfBirth = DateOfBirth,
                DateOfDeath = DateOfDeath,
                BSNNumber = BSNNumber,
                TitlesBeforeId = TitlesBeforeId,
                TitlesAfterId = TitlesAfterId,
                BirthPlace = BirthPlace,
                LinkedIn = LinkedIn,
                Instagram = Instagram,
                Facebook = Facebook,
                Twitter = Twitter,
                Status = Status,
                OwnerId = OwnerId,
            };
        }
        
        #endregion

        #region Overrides

        public override string ToString()
        {
            // The display text comes entirely from the GetFullName extension.
            return this.GetFullName();
        }
        
        #endregion
    }
}
