/*
 * Reads, searches, creates and updates person records over HTTP. The UriProvider builds each
 * endpoint URI, and the inherited GetAsync, PostAsync and PutAsync helpers send each request.
 * Every operation has an async form that does the work and a synchronous wrapper that runs it on
 * the thread pool and blocks for the result. The list and search methods without page arguments
 * loop over their paged overloads, asking for PageSize items per page until a page comes back
 * short. Create and update pass the person through EnsureValid before any URI is built or request
 * sent.
 */
using System;
using System.Net.Http;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;


using static System.StringComparison;

namespace BRANODEX.Online.Crm
{
	internal class PersonManager : Client, IPersonManager, IPersonProvider
	{
		/// <summary>
		/// pageSize defaults to 50 and goes to the base constructor; the paging loops below read it
		/// back as PageSize, not any page size a caller passed elsewhere.
		/// </summary>
		public PersonManager(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50) : base(httpClient, uriProvider, pageSize)
		{ }
		public IEnumerable<IPerson> GetPersons()
		{
			// Task.Run moves the async work onto a thread-pool thread, so its awaits do not need
			// to resume on the caller's synchronization context while the caller blocks on
			// GetResult.
			return Task.Run(async () => await GetPersonsAsync()).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<IPerson>> GetPersonsAsync(CancellationToken cancellationToken = default)
		{
			List<IPerson> result = new List<IPerson>();
			int pageNumber = 1;
			int personsCount;
			// Pages are requested from 1 upward until one holds fewer than PageSize items. With
			// PageSize 50 and 112 persons, the pages hold 50, 50 and 12, so there are three
			// requests. With exactly 100 persons, a third request returns 0 items and ends the
			// loop.
			do
			{
				List<IPerson> persons = (await GetPersonsAsync(pageNumber, PageSize, cancellationToken)).ToList();
				personsCount = persons.Count;
				result.AddRange(persons);
				if (personsCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (personsCount == PageSize && !(cancellationToken.IsCancellationRequested));
			return result;
		}
		public IEnumerable<IPerson> GetPersons(int pageNumber, int pageSize)
		{
			return Task.Run(async () => await GetPersonsAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
		}
		/// <summary>
		/// Fetches one page; pageNumber and pageSize go to the URI as given, without range checks.
		/// </summary>
		public async Task<IEnumerable<IPerson>> GetPersonsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			var uri = UriProvider.GetPersonsUri(pageNumber, pageSize);
			return await GetAsync<Person[]>(uri, cancellationToken);
		}
		public IPerson GetPerson(Guid personId)
		{
			return Task.Run(async () => await GetPersonAsync(personId)).GetAwaiter().GetResult();
		}
		public async Task<IPerson> GetPersonAsync(Guid personId, CancellationToken cancellationToken = default)
		{
			var uri = UriProvider.GetPersonUri(personId);
			var result = await GetAsync<Person>(uri, cancellationToken);
			// An empty Guid owner is turned into null, so callers see a person with no owner as
			// null rather than as an all-zero id; a null result is passed through unchanged.
			if (result != null && result.OwnerId == Guid.Empty)
			{
				result.OwnerId = null;
			}
			return result;
		}
		public Uri GetPersonUri(Guid personId)
		{
			// An empty id is rejected before the URI is built. This method only forms a browse
			// link and sends no request.
			if (Guid.Empty.Equals(personId))
			{
				throw new ArgumentNullException(nameof(personId));
			}
			return UriProvider.GetBrowsePersonUri(personId);
		}
		public IEnumerable<IPerson> SearchPersons(string query)
		{
			// Checking here makes the argument error throw on the calling thread before any
			// thread-pool work is started.
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			return Task.Run(async () => await SearchPersonsAsync(query)).GetAwaiter().GetResult(); ;
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(string query, CancellationToken cancellationToken = default)
		{
			// Only null and "" are rejected; a query of spaces passes and is sent as is.
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			List<IPerson> result = new List<IPerson>();
			int pageNumber = 1;

			int personsCount;
			do
			{
				// Same paging loop as GetPersonsAsync, with the query forwarded on every page
				// request.
				List<IPerson> persons = (await SearchPersonsAsync(query, pageNumber, PageSize, cancellationToken)).ToList();
				personsCount = persons.Count;
				result.AddRange(persons);
				if (personsCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (personsCount == PageSize && !cancellationToken.IsCancellationRequested);
			return result;
		}
		public IEnumerable<IPerson> SearchPersons(IDictionary<string, IEnumerable<string>> filters)
		{
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			return Task.Run(async () => await SearchPersonsAsync(filters)).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(IDictionary<string, IEnumerable<string>> filters, CancellationToken cancellationToken = default)
		{
			// Only null is rejected; an empty dictionary is accepted and forwarded.
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			List<IPerson> result = new List<IPerson>();
			int pageNumber = 1;

			int personsCount;
			do
			{
				List<IPerson> persons = (await SearchPersonsAsync(filters, pageNumber, PageSize, cancellationToken)).ToList();
				personsCount = persons.Count;
				result.AddRange(persons);
				if (personsCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (personsCount == PageSize && !cancellationToken.IsCancellationRequested);
			return result;
		}
		public IEnumerable<IPerson> SearchPersons(string query, IDictionary<string, IEnumerable<string>> filters)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			return Task.Run(async () => await SearchPersonsAsync(query, filters)).GetAwaiter().GetResult(); ;
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(string query, IDictionary<string, IEnumerable<string>> filters, CancellationToken cancellationToken = default)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			List<IPerson> result = new List<IPerson>();
			int pageNumber = 1;

			int personsCount;
			do
			{
				// Both the query and the filters are forwarded on every page, so each page is cut
				// from the same combined search.
				List<IPerson> persons = (await SearchPersonsAsync(query, filters, pageNumber, PageSize, cancellationToken)).ToList();
				personsCount = persons.Count;
				result.AddRange(persons);
				if (personsCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (personsCount == PageSize && !(cancellationToken.IsCancellationRequested));
			return result;
		}
		public IEnumerable<IPerson> SearchPersons(string query, int pageNumber, int pageSize)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			return Task.Run(async () => await SearchPersonsAsync(query, pageNumber, pageSize)).GetAwaiter().GetResult(); ;
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(string query, int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			// The query goes into the URI on every call, so each page is a separate search
			// request.
			var uri = UriProvider.GetSearchPersonsUri(query, pageNumber, pageSize);
			return await GetAsync<Person[]>(uri, cancellationToken);
		}
		public IEnumerable<IPerson> SearchPersons(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			return Task.Run(async () => await SearchPersonsAsync(filters, pageNumber, pageSize)).GetAwaiter().GetResult(); ;
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			var uri = UriProvider.GetSearchPersonsUri(filters, pageNumber, pageSize);
			return await GetAsync<Person[]>(uri, cancellationToken);
		}
		public IEnumerable<IPerson> SearchPersons(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			return Task.Run(async () => await SearchPersonsAsync(query, filters, pageNumber, pageSize)).GetAwaiter().GetResult(); ;
		}
		public async Task<IEnumerable<IPerson>> SearchPersonsAsync(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			if (string.IsNullOrEmpty(query))
			{
				throw new ArgumentNullException(nameof(query));
			}
			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}
			// Query and filters go into one URI, so a single request applies both.
			var uri = UriProvider.GetSearchPersonsUri(query, filters, pageNumber, pageSize);
			return await GetAsync<Person[]>(uri, cancellationToken);
		}
		public IPerson NewPerson()
		{
			// Gives callers an IPerson to fill in and hand to CreatePerson.
			return new Person();
		}
		public ICreateResult CreatePerson(IPerson person)
		{
			if (person == null)
			{
				throw new ArgumentNullException(nameof(person));
			}
			return Task.Run(async () => await CreatePersonAsync(person)).GetAwaiter().GetResult();
		}
		public async Task<ICreateResult> CreatePersonAsync(IPerson person, CancellationToken cancellationToken = default)
		{
			if (person == null)
			{
				throw new ArgumentNullException(nameof(person));
			}
			// Validation runs first, so an invalid person throws before any request is made.
			EnsureValid(person);
			var uri = UriProvider.GetCreatePersonUri();
			// The response body is read as a CreateResult and returned through the ICreateResult
			// interface.
			return await PostAsync<CreateResult, IPerson>(uri, person, cancellationToken);
		}
		public void UpdatePerson(IPerson person)
		{
			if (person == null)
			{
				throw new ArgumentNullException(nameof(person));
			}
			Task.Run(async () => await UpdatePersonAsync(person)).GetAwaiter().GetResult();
		}
		/// <summary>
		/// Not marked async, so the null and validation checks throw at call time rather than
		/// inside the returned task, which is the one PutAsync returns.
		/// </summary>
		public Task UpdatePersonAsync(IPerson person, CancellationToken cancellationToken = default)
		{
			if (person == null)
			{
				throw new ArgumentNullException(nameof(person));
			}
			EnsureValid(person);
			// The update endpoint is chosen by person.Id, so the person must already carry the id
			// of an existing record.
			var uri = UriProvider.GetUpdatePersonUri(person.Id);
			return PutAsync(uri, person, cancellationToken);
		}
	}
}
