/*
 * Holds one postal address of an account and the rules used to check it before it is sent or
 * shown. The setters of the five text fields that have backing fields trim their input and store
 * null for blank input. The data-annotation attributes then check that stored value. Display names
 * and error texts come from the DisplayNames and ValidationErrors resources. The JSON attributes
 * control how the address type and the default flag are written on the wire.
 */
namespace BRANODEX.Online.Crm
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.Text.Json.Serialization;
    using BRANODEX.Online.Crm.JsonConverters;
    using BRANODEX.Online.Crm.Resources;

    public class AccountAddress : IAccountAddress
    {
        #region Fields

        /// <summary>
        /// Backing fields that hold only normalized values: either null or a trimmed, non-blank
        /// string, as enforced by the property setters.
        /// </summary>
        private string _street;
        private string _houseNumber;
        private string _houseNumberSuffix;
        private string _zipCode;
        private string _city;
        private string _countryCode;

        #endregion

        #region Properties

        public Guid Id { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(AddressType))]
        [JsonConverter(typeof(EnumInt32JsonConverter<AddressType>))]
        public AddressType AddressType { get; set; }

        public Guid AccountId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Street))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string Street
        {
            get => _street;
            // Blank input such as "   " is stored as null, so the Required check then fails. Other
            // input is trimmed, so "  Main St " is stored as "Main St", and StringLength measures
            // the trimmed text.
            set => _street = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(HouseNumber))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(32, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string HouseNumber
        {
            get => _houseNumber;
            // Same normalization as Street. The house number is required, so a value of only
            // spaces fails validation rather than being kept.
            set => _houseNumber = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(HouseNumberSuffix))]
        [StringLength(32, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string HouseNumberSuffix
        {
            get => _houseNumberSuffix;
            // The suffix is optional, so a blank value simply becomes null and passes validation.
            set => _houseNumberSuffix = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(ZipCode))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(16, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string ZipCode
        {
            get => _zipCode;
            set => _zipCode = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(City))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(64, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string City
        {
            get => _city;
            set => _city = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        /// <summary>
        /// The display name is taken from the DisplayNames.Country resource entry, not from an
        /// entry named after the property.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Country))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        [StringLength(2, ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.StringLength))]
        public string CountryCode
        {
            get => _countryCode;
            set => _countryCode = string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }

        /// <summary>
        /// In JSON the flag is carried under the key "default", not under the property name.
        /// </summary>
        [JsonPropertyName("default")]
        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Default))]
        public bool IsDefault { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Created))]
        public DateTimeOffset Created { get; set; }

        #endregion

        #region Overrides

        public override string ToString()
        {
            // Formatting is left entirely to the AsSingleLine extension on this address.
            return this.AsSingleLine();
        }

        #endregion
    }
}
