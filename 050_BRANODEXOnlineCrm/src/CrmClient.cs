using System;
using System.Net.Http;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// The CRM API of one licensee: every manager and provider shares the same HTTP client and base
    /// address.
    /// </summary>
    internal class CrmClient : ICrmClient
    {
        public CrmClient(HttpClient httpClient, UriProvider uriProvider)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (uriProvider == null) throw new ArgumentNullException(nameof(uriProvider));

            Accounts = new AccountManager(httpClient, uriProvider);
            AccountOwners = new AccountOwnerProvider(httpClient, uriProvider);
            LegalForms = new LegalFormProvider(httpClient, uriProvider);
            AccountAddresses = new AccountAddressManager(httpClient, uriProvider);
            Contacts = new ContactManager(httpClient, uriProvider);
            ContactDepartments = new ContactDepartmentProvider(httpClient, uriProvider);
            ContactPositions = new ContactPositionProvider(httpClient, uriProvider);
            Persons = new PersonManager(httpClient, uriProvider);
            PersonOwners = new PersonOwnerProvider(httpClient, uriProvider);
            Salutations = new SalutationProvider(httpClient, uriProvider);
            TitlesBefore = new TitlesBeforeProvider(httpClient, uriProvider);
            TitlesAfter = new TitlesAfterProvider(httpClient, uriProvider);
        }

        public IAccountManager Accounts { get; }

        public IAccountOwnerProvider AccountOwners { get; }

        public ILegalFormProvider LegalForms { get; }

        public IAccountAddressManager AccountAddresses { get; }

        public IContactManager Contacts { get; }

        public IContactDepartmentProvider ContactDepartments { get; }

        public IContactPositionProvider ContactPositions { get; }

        public IPersonManager Persons { get; }

        public IPersonOwnerProvider PersonOwners { get; }

        public ISalutationProvider Salutations { get; }

        public ITitlesBeforeProvider TitlesBefore { get; }

        public ITitlesAfterProvider TitlesAfter { get; }
    }
}
