/*
 * Reads contact departments from the CRM service, one by id, one page at a time, or across all
 * pages. Single and paged lookups ask UriProvider for the URL and pass it to the inherited
 * GetAsync, while the all-pages method calls the paged lookup repeatedly. The synchronous methods
 * run their async twins on the thread pool and block for the result, so they take no cancellation
 * token.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    internal class ContactDepartmentProvider : Client, IContactDepartmentProvider
    {
        public ContactDepartmentProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IContactDepartment GetContactDepartment(Guid contactDepartmentId)
        {
            // An empty Guid is rejected before any request is made, here and again in the async
            // method, which can also be called on its own.
            if (contactDepartmentId == Guid.Empty)
                throw new ArgumentNullException(nameof(contactDepartmentId));

            // GetAwaiter().GetResult() surfaces the original exception from the lookup instead of
            // wrapping it in an AggregateException.
            return
                Task.Run(async () =>
                        await GetContactDepartmentAsync(contactDepartmentId))
                    .GetAwaiter()
                    .GetResult();
        }

        public async Task<IContactDepartment> GetContactDepartmentAsync(Guid contactDepartmentId,
            CancellationToken cancellationToken = default)
        {
            if (contactDepartmentId == Guid.Empty)
                throw new ArgumentNullException(nameof(contactDepartmentId));

            var url = UriProvider.GetContactDepartmentUri(contactDepartmentId);
            return await GetAsync<ContactDepartment>(url, cancellationToken);
        }

        public IEnumerable<IContactDepartment> GetContactDepartments()
        {
            return Task.Run(async () => await GetContactDepartmentsAsync())
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(
            CancellationToken cancellationToken = default)
        {
            int count;
            var result = new List<IContactDepartment>();
            var pageNumber = 1;

            // The loop asks for page 1, 2, 3 and so on at PageSize and stops at the first page
            // shorter than PageSize: with PageSize 50 and exactly 100 departments, a third request
            // returns 0 items and ends the loop with 100 collected.
            do
            {
                var list = (await GetContactDepartmentsAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<IContactDepartment> GetContactDepartments(int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetContactDepartmentsAsync(pageNumber, pageSize))
                       .GetAwaiter()
                       .GetResult();
        }

        /// <summary>
        /// The caller's pageNumber and pageSize pass straight into the URL, so the page size here
        /// can differ from the PageSize given to the constructor.
        /// </summary>
        public async Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(int pageNumber, int pageSize,
            CancellationToken cancellationToken = default)
        {
            var url = UriProvider.GetContactDepartmentsUri(pageNumber, pageSize);
            return await GetAsync<ContactDepartment[]>(url, cancellationToken);
        }
    }
}
