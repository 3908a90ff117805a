/*
 * Fetches salutations, either all of them, one page at a time, or by id, through URIs built by the
 * UriProvider and the inherited GetAsync. Each async method has a synchronous wrapper that runs it
 * on the thread pool and blocks for the result. Lookup by id rejects an empty Guid before building
 * a URI.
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
	internal class SalutationProvider : Client, ISalutationProvider
	{
		public SalutationProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50) : base(httpClient, uriProvider, pageSize)
		{ }
		public IEnumerable<ISalutation> GetSalutations()
		{
			return Task.Run(async () => await GetSalutationsAsync()).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ISalutation>> GetSalutationsAsync(CancellationToken cancellationToken = default)
		{
			List<ISalutation> result = new List<ISalutation>();
			int pageNumber = 1;
			int salutationsCount;
			do
			{
				// Pages are read until one holds fewer than PageSize items. With PageSize 50 and
				// 70 salutations, two requests return 50 and 20. A cancellation seen after a page
				// ends the loop with what was gathered.
				List<ISalutation> salutations = (await GetSalutationsAsync(pageNumber, PageSize, cancellationToken)).ToList();
				salutationsCount = salutations.Count;
				result.AddRange(salutations);
				if (salutationsCount == PageSize)
				{
					pageNumber++;
				}
			}
			while (salutationsCount == PageSize && !(cancellationToken.IsCancellationRequested));
			return result;
		}
		public IEnumerable<ISalutation> GetSalutations(int pageNumber, int pageSize)
		{
			return Task.Run(async () => await GetSalutationsAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
		}
		public async Task<IEnumerable<ISalutation>> GetSalutationsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
		{
			var uri = UriProvider.GetSalutationsUri(pageNumber, pageSize);
			return await GetAsync<Salutation[]>(uri, cancellationToken);
		}
		public ISalutation GetSalutation(Guid salutationId)
		{
			// An empty Guid is refused here and again in the async method, so both entry points
			// throw before any request is sent.
			if (Guid.Empty.Equals(salutationId))
			{
				throw new ArgumentNullException(nameof(salutationId));
			}
			return Task.Run(async () => await GetSalutationAsync(salutationId)).GetAwaiter().GetResult();
		}
		public async Task<ISalutation> GetSalutationAsync(Guid salutationId, CancellationToken cancellationToken = default)
		{
			if (Guid.Empty.Equals(salutationId))
			{
				throw new ArgumentNullException(nameof(salutationId));
			}
			var uri = UriProvider.GetSalutationUri(salutationId);
			return await GetAsync<Salutation>(uri, cancellationToken);
		}
	}
}
