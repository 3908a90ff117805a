/*
 * Reads, searches, creates and updates contacts that belong to an account in the CRM service.
 * Every lookup takes the account id, which must not be Guid.Empty, and an includePerson flag that
 * goes into each URL. Searches come in three kinds: by a text query, by a filter dictionary, or by
 * both. Each kind has a paged form that builds its URL through UriProvider and calls the inherited
 * GetAsync, plus an all-pages form that loops over the paged form. Creation posts the contact
 * after EnsureValid, and updating puts it to a URL built from the contact's own ids. The
 * synchronous methods run the async ones on the thread pool and block.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    internal class ContactManager : Client, IContactManager
    {
        public ContactManager(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IEnumerable<IContact> GetContacts(Guid accountId, bool includePerson = false)
        {
            // An empty account id is refused with ArgumentNullException before the async call is
            // queued, so the error surfaces at once rather than from the task.
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            // The thread-pool task is awaited by blocking; no cancellation token is passed, so the
            // default token reaches every page request.
            return Task.Run(async () => await GetContactsAsync(accountId, includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContact>> GetContactsAsync(Guid accountId, bool includePerson = false,
            CancellationToken cancellationToken = default)
        {
            // The same check is repeated because the async method is public and can be called
            // without the synchronous wrapper.
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            int count;
            var result = new List<IContact>();
            var pageNumber = 1;

            // Pages start at 1 and use PageSize; a short page ends the loop, so with PageSize 50
            // and 130 contacts the pages hold 50, 50 and 30 items and three requests are made. If
            // the total is an exact multiple of PageSize, one extra request returns an empty page
            // before the loop ends.
            do
            {
                var list = (await GetContactsAsync(accountId, pageNumber, PageSize,
                    includePerson, cancellationToken)).ToList();

                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<IContact> GetContacts(Guid accountId, int pageNumber, int pageSize,
            bool includePerson = false)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            return Task.Run(async () =>
                       await GetContactsAsync(accountId, pageNumber, pageSize, includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContact>> GetContactsAsync(Guid accountId, int pageNumber, int pageSize,
            bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            // The page, the page size and includePerson are all left to UriProvider to encode; the
            // result comes back as an array of Contact that is returned as the interface sequence.
            var url = UriProvider.GetContactsUri(accountId, pageNumber, pageSize, includePerson);
            return await GetAsync<Contact[]>(url, cancellationToken);
        }

        public IContact GetContact(Guid accountId, Guid contactId, bool includePerson = false)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            // Both ids are required, because the contact is addressed beneath its account in the
            // URL built below.
            if (Guid.Empty.Equals(contactId))
                throw new ArgumentNullException(nameof(contactId));

            return Task.Run(async () =>
                       await GetContactAsync(accountId, contactId, includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IContact> GetContactAsync(Guid accountId, Guid contactId, bool includePerson = false,
            CancellationToken cancellationToken = default)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            if (Guid.Empty.Equals(contactId))
                throw new ArgumentNullException(nameof(contactId));

            var url = UriProvider.GetContactUri(accountId, contactId, includePerson);
            return await GetAsync<Contact>(url, cancellationToken);
        }

        public IEnumerable<IContact> SearchContacts(Guid accountId, string query, bool includePerson = false)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            // A null or empty query is refused; a query of only spaces passes this check.
            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, query,
                           includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        /// <summary>
        /// Like the other all-pages searches, this one repeats its paged overload until a page
        /// comes back shorter than PageSize.
        /// </summary>
        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query,
            bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            int count;
            var result = new List<IContact>();
            var pageNumber = 1;

            do
            {
                var list =
                    (await SearchContactsAsync(accountId, query, pageNumber, PageSize,
                        includePerson, cancellationToken)).ToList();

                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }


        public IEnumerable<IContact> SearchContacts(Guid accountId,
            IDictionary<string, IEnumerable<string>> filters,
            bool includePerson = false)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            // Only null is refused; an empty filter dictionary passes and is given to UriProvider
            // as it is.
            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, filters,
                           includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId,
            IDictionary<string, IEnumerable<string>> filters,
            bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            int count;
            var result = new List<IContact>();
            var pageNumber = 1;

            // The filters are resent unchanged with every page request, so the same dictionary
            // must not be changed while this loop runs.
            do
            {
                var list =
                    (await SearchContactsAsync(accountId, filters, pageNumber, PageSize,
                        includePerson, cancellationToken)).ToList();

                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }


        public IEnumerable<IContact> SearchContacts(Guid accountId, string query,
            IDictionary<string, IEnumerable<string>> filters,
            bool includePerson = false)
        {
            // The combined search needs all three: a non-empty account id, a query that is not
            // null or empty, and a filters dictionary that is not null.
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, query, filters,
                           includePerson))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query,
            IDictionary<string, IEnumerable<string>> filters, bool includePerson = false,
            CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            int count;
            var result = new List<IContact>();
            var pageNumber = 1;

            // Paging works as in the other all-pages searches: page 1 upward at PageSize, stopping
            // at the first short page or once cancellation is requested.
            do
            {
                var list =
                    (await SearchContactsAsync(accountId, query, filters, pageNumber, PageSize,
                        includePerson, cancellationToken)).ToList();

                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<IContact> SearchContacts(Guid accountId, string query, int pageNumber, int pageSize,
            bool includePerson = false)
        {
            // Only the query is checked here; an empty account id is refused by the async method,
            // and that exception is rethrown from GetResult.
            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, query, pageNumber, pageSize, includePerson))
                       .GetAwaiter()
                       .GetResult();
        }


        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query, int pageNumber,
            int pageSize, bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            // This overload and the two below each call a different GetSearchContactsUri overload,
            // picked by whether a query, filters or both are given.
            var url = UriProvider.GetSearchContactsUri(accountId, query, pageNumber, pageSize, includePerson);
            return await GetAsync<Contact[]>(url, cancellationToken);
        }

        public IEnumerable<IContact> SearchContacts(Guid accountId,
            IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = false)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, filters, pageNumber, pageSize, includePerson))
                       .GetAwaiter()
                       .GetResult();
        }


        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId,
            IDictionary<string, IEnumerable<string>> filters,
            int pageNumber, int pageSize, bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            // The page request goes to the filters-only URL; the query-based URL is not used on
            // this path.
            var url = UriProvider.GetSearchContactsUri(accountId, filters, pageNumber, pageSize, includePerson);
            return await GetAsync<Contact[]>(url, cancellationToken);
        }

        public IEnumerable<IContact> SearchContacts(Guid accountId, string query,
            IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = false)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            return Task.Run(async () =>
                       await SearchContactsAsync(accountId, query, filters, pageNumber, pageSize,
                           includePerson))
                       .GetAwaiter()
                       .GetResult();
        }


        public async Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query,
            IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize,
            bool includePerson = false, CancellationToken cancellationToken = default)
        {
            if (accountId == Guid.Empty)
                throw new ArgumentNullException(nameof(accountId));

            if (string.IsNullOrEmpty(query))
                throw new ArgumentNullException(nameof(query));

            if (filters == null)
                throw new ArgumentNullException(nameof(filters));

            // Query and filters are combined in one URL, so the server receives both in the same
            // request.
            var url = UriProvider.GetSearchContactsUri(accountId, query, filters, pageNumber, pageSize, includePerson);
            return await GetAsync<Contact[]>(url, cancellationToken);
        }

        /// <summary>
        /// Returns a blank Contact that is not yet tied to an account and is not sent anywhere; it
        /// only becomes stored data when passed to CreateContact.
        /// </summary>
        public IContact NewContact()
        {
            return new Contact();
        }

        /// <summary>
        /// Presets AccountId on the new contact, so that an update built from this object is
        /// addressed to the right account.
        /// </summary>
        public IContact NewContact(Guid accountId)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            return new Contact
            {
                AccountId = accountId
            };
        }

        public ICreateResult CreateContact(Guid accountId, IContact contact)
        {
            // Both the account id and the contact are checked before the thread-pool task is
            // started.
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            if (contact == null)
                throw new ArgumentNullException(nameof(contact));

            return Task.Run(async () =>
                       await CreateContactAsync(accountId, contact))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<ICreateResult> CreateContactAsync(Guid accountId, IContact contact,
            CancellationToken cancellationToken = default)
        {
            if (Guid.Empty.Equals(accountId))
                throw new ArgumentNullException(nameof(accountId));

            if (contact == null)
                throw new ArgumentNullException(nameof(contact));

            // EnsureValid runs before the URL is built, so nothing is posted for a contact that
            // fails it.
            EnsureValid(contact);

            // The create URL comes from the accountId argument, not from contact.AccountId, so the
            // two can differ without being checked here.
            var url = UriProvider.GetCreateContactUri(accountId);
            // The contact is posted as its interface type, and the reply is read as a
            // CreateResult.
            return await PostAsync<CreateResult, IContact>(url, contact, cancellationToken);
        }

        public void UpdateContact(IContact contact)
        {
            if (contact == null)
                throw new ArgumentNullException(nameof(contact));

            // Blocks until the PUT completes; there is no return value, so failures only show up
            // as exceptions rethrown by GetResult.
            Task.Run(async () => await UpdateContactAsync(contact))
                .GetAwaiter()
                .GetResult();
        }


        /// <summary>
        /// Not declared async: the null check and EnsureValid throw directly to the caller, before
        /// any task exists, and the PutAsync task is returned without being awaited here.
        /// </summary>
        public Task UpdateContactAsync(IContact contact, CancellationToken cancellationToken = default)
        {
            if (contact == null)
                throw new ArgumentNullException(nameof(contact));

            EnsureValid(contact);

            // The target comes from the contact's own AccountId and Id, so both must be set on it;
            // this method does not compare them with Guid.Empty.
            var url = UriProvider.GetUpdateContactUri(contact.AccountId, contact.Id);
            return PutAsync(url, contact, cancellationToken);
        }
    }
}
