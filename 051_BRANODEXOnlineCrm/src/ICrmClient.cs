namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a client for use with the CRM-module.
    /// </summary>
    public interface ICrmClient
    {
        /// <summary>
        /// Gets an IAccountManager. Account managers are used for managing accounts.
        /// </summary>
        IAccountManager Accounts { get; }

        /// <summary>
        /// Gets an IAccountOwnerProvider. Account owner providers are used for retrieving account owners.
        /// </summary>
        IAccountOwnerProvider AccountOwners { get; }

        /// <summary>
        /// Gets an ILegalFormProvider. Legal form providers are used for retrieving legal forms.
        /// </summary>
        ILegalFormProvider LegalForms { get; }

        /// <summary>
        /// Gets an IAccountAddressManager. Address managers are used for managing account addresses.
        /// </summary>
        IAccountAddressManager AccountAddresses { get; }

        /// <summary>
        /// Gets an IContactManager. Contact managers are used for managing contacts that belong to accounts.
        /// </summary>
        IContactManager Contacts { get; }

        /// <summary>
        /// Gets an IContactDepartmentProvider. Contact department providers are used for retrieving contact departments.
        /// </summary>
        IContactDepartmentProvider ContactDepartments { get; }

        /// <summary>
        /// Gets an IContactPositionProvider. Contact position providers are used for retrieving contact positions.
        /// </summary>
        IContactPositionProvider ContactPositions { get; }

        /// <summary>
        /// Gets an IPersonManager. Person managers are used for managing persons.
        /// </summary>
        IPersonManager Persons { get; }

        /// <summary>
        /// Gets an IPersonOwnerProvider. Person owner providers are used for retrieving person owners.
        /// </summary>
        IPersonOwnerProvider PersonOwners { get; }

        /// <summary>
        /// Gets an ISalutationProvider. Salutation provider are used for retrieving salutations.
        /// </summary>
        ISalutationProvider Salutations { get; }

        /// <summary>
        /// Gets an ITitlesBeforeProvider. Titles before providers are used for retrieving titles before.
        /// </summary>
        ITitlesBeforeProvider TitlesBefore { get; }

        /// <summary>
        /// Gets an ITitlesAfterProvider. Titles after providers are used for retrieving titles after.
        /// </summary>
        ITitlesAfterProvider TitlesAfter { get; }
    }
}
