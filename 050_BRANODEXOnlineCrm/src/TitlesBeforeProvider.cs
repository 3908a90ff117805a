/*
 * Fetches titles-before entries, either all of them, one page at a time, or by id, through URIs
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
	internal class TitlesBeforeProvider : Client, ITitlesBeforeProvider
	{
		public TitlesBeforeProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50) : base(httpClient, uriProvider, pageSize)
		{ }
		public IEnumerable<ITitlesBefore> GetTitlesBefore()
		{
			return Task.Run(async () => await GetTitlesBeforeAsync()).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(CancellationToken cancellationToken = default)
		{
			List<ITitlesBefore> result = new List<ITitlesBefore>();
			int pageNumber = 1;
			int titlesBeforeCount;
			do
			{
				// Pages are requested from 1 until one holds fewer than PageSize items. With
				// PageSize 50 and 120 entries, three requests return 50, 50 and 20. A cancellation
				// seen between pages stops the loop and keeps the items already collected.
				List<ITitlesBefore> titlesBefore = (await GetTitlesBeforeAsync(pageNumber, PageSize, cancellationToken)).ToList();
				titlesBeforeCount = titlesBefore.Count;
				result.AddRange(titlesBefore);
				if (titlesBeforeCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (titlesBeforeCount == PageSize && !(cancellationToken.IsCancellationRequested));
			return result;
		}
		public IEnumerable<ITitlesBefore> GetTitlesBefore(int pageNumber, int pageSize)
		{
			return Task.Run(async () => await GetTitlesBeforeAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			var uri = UriProvider.GetTitlesBeforeUri(pageNumber, pageSize);
			return await GetAsync<TitlesBefore[]>(uri, cancellationToken);
		}
		public ITitlesBefore GetTitlesBefore(Guid titlesBeforeId)
		{
			// An empty Guid is refused with an ArgumentNullException on the calling thread, before
			// Task.Run starts any work.
			if (Guid.Empty.Equals(titlesBeforeId))
			{
				throw new ArgumentNullException(nameof(titlesBeforeId));
			}
			return Task.Run(async () => await GetTitlesBeforeAsync(titlesBeforeId)).GetAwaiter().GetResult();
		}
		public async Task<ITitlesBefore> GetTitlesBeforeAsync(Guid titlesBeforeId, CancellationToken cancellationToken = default)
		{
			// The same check guards direct async callers, so no request is built for an empty id.
			if (Guid.Empty.Equals(titlesBeforeId))
			{
				throw new ArgumentNullException(nameof(titlesBeforeId));
			}
			var uri = UriProvider.GetTitlesBeforeUri(titlesBeforeId);
			return await GetAsync<TitlesBefore>(uri, cancellationToken);
		}
	}
}
