/*
 * Models the link between a person and an account, with the contact channels that belong to that
 * link. Email and the three phone and fax fields are normalized on assignment: blank input becomes
 * null and other input is trimmed. Equals compares identity fields and data fields but ignores the
 * timestamps and the attached Person. Clone builds an independent copy, and ToString shows the
 * person's full name when a person is attached.
 */
namespace BRANODEX.Online.Crm
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Online.Crm.Resources;

    public class Contact : IContact, IEquatable<IContact>, ICloneable
    {
        #region Fields

        /// <summary>
        /// Backing fields that hold only null or trimmed, non-blank text, as set by the property
        /// setters below.
        /// </summary>
        private string _email;
        private string _commonPhoneNumber;
        private string _directPhoneNumber;
        private string _faxNumber;

        #endregion

        #region Properties

        public Guid Id { get; set; }

        public Guid AccountId { get; set; }

        public Guid PersonId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Email))]
        [StringLength(128, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        [EmailAddress(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Email))]
        public string Email
        {
            get => _email;
            // Trimming happens before the EmailAddress and StringLength checks, so surrounding
            // spaces never count toward the 128-character limit, and blank input becomes null.
            set => _email = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(CommonPhoneNumber))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string CommonPhoneNumber
        {
            get => _commonPhoneNumber;
            set => _commonPhoneNumber = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DirectPhoneNumber))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string DirectPhoneNumber
        {
            get => _directPhoneNumber;
            set => _directPhoneNumber = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(FaxNumber))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string FaxNumber
        {
            get => _faxNumber;
            // As with the other contact channels, "  " is stored as null and " 123 " as "123".
            set => _faxNumber = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Position))]
        public Guid? PositionId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Department))]
        public Guid? DepartmentId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Default))]
        public bool Default { get; set; }
        
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Disabled))]
        public DateTimeOffset? Disabled { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Created))]
        public DateTimeOffset Created { get; set; }
        
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Modified))]
        public DateTimeOffset Modified { get; set; }

        /// <summary>
        /// Optional attached person. It is copied by Clone and used by ToString, but it plays no
        /// part in Equals.
        /// </summary>
        public IPerson Person { get; set; }

        #endregion

        #region Equatable

        /// <summary>
        /// Value equality over the identity and data fields. Created, Modified and Person are not
        /// compared.
        /// </summary>
        public bool Equals(IContact other)
        {
            // A null argument never equals an existing instance.
            if (other is null)
            {
                return false;
            }

            // Contact does not overload ==, so this compares references and returns early when
            // both sides are the same object.
            if (this == other)
            {
                return true;
            }

            // The && chain stops at the first difference. Strings are compared ordinally, so "A@x"
            // and "a@x" differ.
            return this.IdEquals(other) &&
                this.AccountIdEquals(other) &&
                this.PersonIdEquals(other) &&
                this.EmailEquals(other, StringComparison.Ordinal) &&
                this.CommonPhoneNumberEquals(other, StringComparison.Ordinal) &&
                this.DirectPhoneNumberEquals(other, StringComparison.Ordinal) &&
                this.FaxNumberEquals(other, StringComparison.Ordinal) &&
                this.PositionIdEquals(other) &&
                this.DepartmentIdEquals(other) &&
                this.DefaultEquals(other) &&
                this.DisabledEquals(other);
        }
        
        #endregion

        #region Clone

        /// <summary>
        /// Copies every field and deep-copies Person when present; the copy of Person must itself
        /// be an IPerson, or the cast throws.
        /// </summary>
        public object Clone()
        {
            // Values are copied through the setters, which leaves the already normalized strings
            // unchanged.
            Contact clone = new()
            {
                Id = Id,
                AccountId = AccountId,
                PersonId = PersonId,
                Email = Email,
                CommonPhoneNumber = CommonPhoneNumber,
                DirectPhoneNumber = DirectPhoneNumber,
                FaxNumber = FaxNumber,
                PositionId = PositionId,
                DepartmentId = DepartmentId,
                Default = Default,
                Disabled = Disabled,
                Created = Created,
                Modified = Modified,
            };

            if (Person != null)
            {
                clone.Person = (IPerson)Person.Clone();
            }

            return clone;
        }

        #endregion

        #region Overrides

        public override string ToString()
        {
            // An attached person takes priority, so the contact shows as that person's full name.
            if (Person is not null)
            {
                return Person.GetFullName();
            }

            // With no person attached, the text falls back to the three ids, for example
            // "ContactId: … (AccountId: …, PersonId: …)".
            return $"ContactId: {Id} (AccountId: {AccountId}, PersonId: {PersonId})";
        }
        
        #endregion
    }
}
