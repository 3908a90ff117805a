/*
 * Fetches titles-after entries, either all of them, one page at a time, or by id, through URIs
 * built by the UriProvider and the inherited GetAsync. Each async method has a synchronous wrapper
 * that runs it on the thread pool and blocks for the result. Lookup by id rejects an empty Guid
 * before any request.
 */
using System;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;

using System.ComponentModel.DataAnnotations;


using static System.StringComparison;

namespace BRANODEX.Online.Crm
{
	internal class TitlesAfterProvider : Client, ITitlesAfterProvider
	{
		public TitlesAfterProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50) : base(httpClient, uriProvider, pageSize)
		{ }
		public IEnumerable<ITitlesAfter> GetTitlesAfter()
		{
			return Task.Run(async () => await GetTitlesAfterAsync()).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(CancellationToken cancellationToken = default)
		{
			List<ITitlesAfter> result = new List<ITitlesAfter>();
			int pageNumber = 1;
			int titlesAfterCount;
			do
			{
				// Pages are requested from 1 until one holds fewer than PageSize items. With
				// PageSize 50 and exactly 50 entries, a second request returns 0 and stops the
				// loop. Cancellation is checked only between pages.
				List<ITitlesAfter> titlesAfter = (await GetTitlesAfterAsync(pageNumber, PageSize, cancellationToken)).ToList();
				titlesAfterCount = titlesAfter.Count;
				result.AddRange(titlesAfter);
				if (titlesAfterCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (titlesAfterCount == PageSize && !(cancellationToken.IsCancellationRequested));
			return result;
		}
		public IEnumerable<ITitlesAfter> GetTitlesAfter(int pageNumber, int pageSize)
		{
			return Task.Run(async () => await GetTitlesAfterAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			var uri = UriProvider.GetTitlesAfterUri(pageNumber, pageSize);
			return await GetAsync<TitlesAfter[]>(uri, cancellationToken);
		}
		public ITitlesAfter GetTitlesAfter(Guid titlesAfterId)
		{
			// The empty-id check is repeated in the async overload, so both the synchronous and
			// the async entry points throw before a URI is built.
			if (Guid.Empty.Equals(titlesAfterId))
			{
				throw new ArgumentNullException(nameof(titlesAfterId));
			}
			return Task.Run(async () => await GetTitlesAfterAsync(titlesAfterId)).GetAwaiter().GetResult();
		}
		public async Task<ITitlesAfter> GetTitlesAfterAsync(Guid titlesAfterId, CancellationToken cancellationToken = default)
		{
			if (Guid.Empty.Equals(titlesAfterId))
			{
				throw new ArgumentNullException(nameof(titlesAfterId));
			}
			var uri = UriProvider.GetTitlesAfterUri(titlesAfterId);
			return await GetAsync<TitlesAfter>(uri, cancellationToken);
		}
	}
}
