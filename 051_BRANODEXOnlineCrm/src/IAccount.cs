using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an account.
    /// </summary>
    public interface IAccount
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Identifier of the contact that should be selected by default.
        /// </summary>
        Guid? DefaultContactId { get; set; }

        /// <summary>
        /// Identifier of the address that should be selected by default.
        /// </summary>
        Guid? DefaultAddressId { get; set; }

        /// <summary>
        /// Name.
        /// </summary>
        string Name { get; set; }

        /// <summary>
        /// Full name.
        /// </summary>
        string FullName { get; set; }

        /// <summary>
        /// Description.
        /// </summary>
        string Description { get; set; }

        /// <summary>
        /// Branch number.
        /// </summary>
        string BranchNumber { get; set; }

        /// <summary>
        /// Legal entity and partnership number.
        /// </summary>
        string LegalEntityAndPartnershipNumber { get; set; }

        /// <summary>
        /// SIC code.
        /// </summary>
        string Sic { get; set; }

        /// <summary>
        /// Number.
        /// </summary>
        string AccountNumber { get; set; }

        /// <summary>
        /// First phone number.
        /// </summary>
        string PhoneNumber1 { get; set; }

        /// <summary>
        /// Second phone number.
        /// </summary>
        string PhoneNumber2 { get; set; }

        /// <summary>
        /// Third phone number.
        /// </summary>
        string PhoneNumber3 { get; set; }

        /// <summary>
        /// Fax number.
        /// </summary>
        string FaxNumber { get; set; }

        /// <summary>
        /// Website.
        /// </summary>
        string Website { get; set; }

        /// <summary>
        /// First e-mail address.
        /// </summary>
        string Email1 { get; set; }

        /// <summary>
        /// Second e-mail address.
        /// </summary>
        string Email2 { get; set; }

        /// <summary>
        /// Third e-mail address.
        /// </summary>
        string Email3 { get; set; }

        /// <summary>
        /// True if the user has asked not to receive phone calls for this account; otherwise false.
        /// </summary>
        bool DoNotPhone { get; set; }

        /// <summary>
        /// True if the user has asked not to receive faxes for this account; otherwise false.
        /// </summary>
        bool DoNotFax { get; set; }

        /// <summary>
        /// True if the user has asked not to receive e-mail messages for this account; otherwise false.
        /// </summary>
        bool DoNotEmail { get; set; }

        /// <summary>
        /// Identifier of the legal form of this account.
        /// </summary>
        Guid? LegalFormId { get; set; }

        /// <summary>
        /// Number of employees that work at the account's company.
        /// </summary>
        int? NumberOfEmployees { get; set; }

        /// <summary>
        /// Chamber of Commerce number.
        /// </summary>
        string ChamberOfCommerceNumber { get; set; }

        /// <summary>
        /// VAT number.
        /// </summary>
        string VatNumber { get; set; }

        /// <summary>
        /// Identifier of the account owner.
        /// </summary>
        Guid? OwnerId { get; set; }

        /// <summary>
        /// Type of this account.
        /// </summary>
        int AccountType { get; set; }

        /// <summary>
        /// Preferred contact method for this account.
        /// </summary>
        int PreferredContactMethod { get; set; }

        /// <summary>
        /// State of this account.
        /// </summary>
        int AccountState { get; set; }

        /// <summary>
        /// Permissions for this account.
        /// </summary>
        int Permissions { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }
    }
}
