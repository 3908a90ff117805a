/*
 * Holds the contact position record and the provider that reads such records from the CRM service,
 * by id, one page at a time, or across all pages. Lookups ask UriProvider for the URL and give it
 * to the inherited GetAsync, which is asked to produce ContactPosition objects. The all-pages
 * method repeats the paged call until a short page comes back. The synchronous methods run their
 * async twins on the thread pool and block on the result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// The concrete type requested from GetAsync for position lookups; all of its properties have
    /// public setters, so GetAsync can fill them and callers can change them.
    /// </summary>
    internal class ContactPosition : IContactPosition
    {
        public Guid Id { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public bool Disabled { get; set; }
        /// <summary>
        /// OrderNo is kept exactly as received; no sorting by it happens in this file.
        /// </summary>
        public int OrderNo { get; set; }
        public DateTimeOffset Created { get; set; }
        public DateTimeOffset Modified { get; set; }
    }

    internal class ContactPositionProvider : Client, IContactPositionProvider
    {
        public ContactPositionProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IContactPosition GetContactPosition(Guid contactPositionId)
        {
            // An empty Guid is refused before any work is queued, and the async method repeats the
            // check for callers who use it directly.
            if (contactPositionId == Guid.Empty)
                throw new ArgumentNullException(nameof(contactPositionId));

            // The async lookup runs on the thread pool while this thread waits, and GetResult
            // rethrows its exception unwrapped.
            return
                Task.Run(async () =>
                        await GetContactPositionAsync(contactPositionId))
                    .GetAwaiter()
                    .GetResult();
        }

        public async Task<IContactPosition> GetContactPositionAsync(Guid contactPositionId,
            CancellationToken cancellationToken = default)
        {
            if (contactPositionId == Guid.Empty)
                throw new ArgumentNullException(nameof(contactPositionId));

            var url = UriProvider.GetContactPositionUri(contactPositionId);
            return await GetAsync<ContactPosition>(url, cancellationToken);
        }

        public IEnumerable<IContactPosition> GetContactPositions()
        {
            return Task.Run(async () => await GetContactPositionsAsync())
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(
            CancellationToken cancellationToken = default)
        {
            int count;
            var result = new List<IContactPosition>();
            var pageNumber = 1;

            // Page numbers start at 1 and advance only while each page is full: with PageSize 50
            // and 75 positions, page 1 returns 50, page 2 returns 25, and the loop ends with 75
            // items from two requests.
            do
            {
                var list = (await GetContactPositionsAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<IContactPosition> GetContactPositions(int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetContactPositionsAsync(pageNumber, pageSize))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(int pageNumber, int pageSize,
            CancellationToken cancellationToken = default)
        {
            // The page number and size come from the caller, not from PageSize, and UriProvider
            // puts them into the URL.
            var url = UriProvider.GetContactPositionsUri(pageNumber, pageSize);
            return await GetAsync<ContactPosition[]>(url, cancellationToken);
        }
    }
}
