namespace BRANODEX.Online.Crm
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Online.Crm.Resources;

    /// <summary>
    /// An account (organisation) in CRM.
    /// </summary>
    public class Account : IAccount
    {
        #region Properties

        public Guid Id { get; set; }

        public Guid? DefaultContactId { get; set; }

        public Guid? DefaultAddressId { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Name))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        public string Name { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(FullName))]
        [Required(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Required))]
        public string FullName { get; set; }

        public string Description { get; set; }

        public string BranchNumber { get; set; }

        public string LegalEntityAndPartnershipNumber { get; set; }

        public string Sic { get; set; }

        public string AccountNumber { get; set; }

        public string PhoneNumber1 { get; set; }

        public string PhoneNumber2 { get; set; }

        public string PhoneNumber3 { get; set; }

        public string FaxNumber { get; set; }

        public string Website { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Email))]
        [EmailAddress(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Email))]
        public string Email1 { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Email))]
        [EmailAddress(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Email))]
        public string Email2 { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(DisplayNames.Email))]
        [EmailAddress(ErrorMessageResourceType = typeof(ValidationErrors), ErrorMessageResourceName = nameof(ValidationErrors.Email))]
        public string Email3 { get; set; }

        public bool DoNotPhone { get; set; }

        public bool DoNotFax { get; set; }

        public bool DoNotEmail { get; set; }

        public Guid? LegalFormId { get; set; }

        public int? NumberOfEmployees { get; set; }

        public string ChamberOfCommerceNumber { get; set; }

        public string VatNumber { get; set; }

        public Guid? OwnerId { get; set; }

        public int AccountType { get; set; }

        public int PreferredContactMethod { get; set; }

        public int AccountState { get; set; }

        public int Permissions { get; set; }

        [Display(ResourceType = typeof(DisplayNames), Name = nameof(Created))]
        public DateTimeOffset Created { get; set; }

        #endregion

        #region Overrides

        public override string ToString()
        {
            return FullName ?? Name;
        }

        #endregion
    }
}
