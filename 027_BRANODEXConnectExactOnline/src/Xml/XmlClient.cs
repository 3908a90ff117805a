/*
 * Downloads balance XML for a division, year and period and turns it into ledger account balances.
 * XmlUriProvider builds the URI, and GetAsync sends the request. ThrowOnError turns failure
 * statuses into exceptions, and Deserialize reads the body into a Response with XmlSerializer.
 * GetLedgerAccountBalancesAsync then keeps only accounts with a nonzero closing balance in the
 * requested year.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using System.Xml.Serialization;

using BRANODEX.Connect.ExactOnline.Xml;


namespace BRANODEX.Connect.ExactOnline.Xml
{
	internal class XmlClient
	{
		public XmlClient(HttpClient httpClient, XmlUriProvider uriProvider)
		{
			HttpClient  = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
			UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
		}

		public HttpClient HttpClient { get; }

		private XmlUriProvider UriProvider { get; }
		
		/// <summary>
		/// Blocks until the async version finishes; Task.Run starts that work on the thread pool,
		/// so its awaits do not resume on the caller's context.
		/// </summary>
		public IEnumerable<LedgerAccountBalance> GetLedgerAccountBalances(int division, int year, int period, bool afterEntry = true) => Task.Run(async () => await GetLedgerAccountBalancesAsync(division, year, period, afterEntry)).GetAwaiter().GetResult();

		public async Task<IEnumerable<LedgerAccountBalance>> GetLedgerAccountBalancesAsync(int division, int year, int period, bool afterEntry = true, CancellationToken cancellationToken = default(CancellationToken))
		{
			var uri               = UriProvider.GetBalancesUri(division, year, period, afterEntry);
			var accountBalances   = new List<LedgerAccountBalance>();
			var response          = await GetAsync<Response>(uri, cancellationToken);

			foreach (var balance in response.Balances)
			{
				// Only the first Year is read; an account is skipped when it has none, when that
				// year differs from the requested one, or when it closes at zero.
				var reportingYear = balance.Years.FirstOrDefault();

				if (reportingYear is null || reportingYear.ReportingYear != year || reportingYear.ClosingBalance == decimal.Zero)
				{
					continue;
				}

				var accountBalance = new LedgerAccountBalance { Code = balance.Code, Description = balance.Description, Balance = reportingYear.ClosingBalance };

				// The sign picks the side, and the value keeps its sign: Close 150 sets Debit 150,
				// Close -40 sets Credit -40, and Balance holds the same figure.
				if (reportingYear.ClosingBalance > 0)
				{
					accountBalance.Debit = reportingYear.ClosingBalance;
				}

				if (reportingYear.ClosingBalance < 0)
				{
					accountBalance.Credit = reportingYear.ClosingBalance;
				}

				accountBalances.Add(accountBalance);
			}

			return accountBalances;
		}

		private async Task<TResult> GetAsync<TResult>(Uri requestUri, CancellationToken cancellationToken = default(CancellationToken)) where TResult : class, new()
		{
			if (requestUri == null)
			{
				throw new ArgumentNullException(nameof(requestUri));
			}

			var response = await HttpClient.GetAsync(requestUri, cancellationToken);
			
			ThrowOnError(response);
			
			return Deserialize<TResult>(response);
		}

		private static void ThrowOnError(HttpResponseMessage response)
		{
			if (response == null)
			{
				throw new ArgumentNullException(nameof(response));
			}

			if (response.IsSuccessStatusCode)
			{
				return;
			}

			// 401 and 403 become UnauthorizedAccessException; any other failure status makes
			// EnsureSuccessStatusCode throw HttpRequestException.
			if (response.StatusCode == HttpStatusCode.Unauthorized || response.StatusCode == HttpStatusCode.Forbidden)
			{
				throw new UnauthorizedAccessException();
			}

			response.EnsureSuccessStatusCode();
		}

		private static TValue Deserialize<TValue>(HttpResponseMessage response)
		{
			if (response == null)
			{
				throw new ArgumentNullException(nameof(response));
			}

			// The body is read synchronously, and the stream is disposed once deserializing ends.
			using (var responseStream = Task.Run(async () => await response.Content.ReadAsStreamAsync()).GetAwaiter().GetResult())
			{
				var serializer = new XmlSerializer(typeof(TValue));

				return (TValue)serializer.Deserialize(responseStream);
			}
		}
	}
}
