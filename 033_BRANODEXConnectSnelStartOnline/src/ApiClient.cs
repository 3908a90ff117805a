/*
 * Fetches data from the SnelStart Online API over an injected HttpClient and turns the column
 * balance report into a TrialBalance. UriProvider supplies the request addresses. GetAsync sends
 * each GET and raises ApiClientException on a failing status. Deserialize maps the JSON body onto
 * the attribute-annotated model classes. The public methods block on private async ones, and
 * optional debug output copies the raw report JSON and the request address under the configured
 * log path.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text.Json;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class ApiClient
    {
        private readonly bool _debugOutput;

        public ApiClient(HttpClient httpClient, UriProvider uriProvider, bool debugOutput)
        {
            HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
            _debugOutput = debugOutput;
        }

        private HttpClient HttpClient { get; }
        private UriProvider UriProvider { get; }

        public Relation GetOwnedRelation()
        {
            // Task.Run moves the async work to the thread pool and GetResult blocks until it
            // finishes, rethrowing the original exception rather than an AggregateException; no
            // cancellation token is passed.
            return Task.Run(async () => await GetOwnedRelationAsync()).GetAwaiter().GetResult();
        }

        private async Task<Relation> GetOwnedRelationAsync(CancellationToken cancellationToken = default)
        {
            var requestUri = UriProvider.GetOwnedRelationsUri();

            // Only the first relation of the filtered list is returned, and an empty list gives
            // null.
            return Deserialize<List<Relation>>(await GetAsync(requestUri, cancellationToken)).FirstOrDefault();
        }

        public TrialBalance GetTrialBalance(DateTime startDate, DateTime endDate)
        {
            return Task.Run(async () => await GetTrialBalanceAsync(startDate, endDate)).GetAwaiter().GetResult();
        }

        private async Task<TrialBalance> GetTrialBalanceAsync(DateTime startDate, DateTime endDate, CancellationToken cancellationToken = default)
        {
            var columnBalances = (await GetColumnBalanceAsync(startDate, endDate, cancellationToken)).ToArray();

            return new TrialBalance
            {
                // Converteer column balance -->> trial balance.
                LedgerAccountBalances = columnBalances.OrderBy(balance => balance.Code).Select(balance => new LedgerAccountBalance
                {
                    Code = balance.Code.ToString(),
                    Description = Regex.Unescape(balance.Description),
                    Debit = balance.ProfitLossDebit + balance.BalanceDebit,
                    Credit = balance.ProfitLossCredit + balance.BalanceCredit,
                    RgsCode = balance.GetHighestVersionRgsCode()
                }).ToList()
            };
        }

        private async Task<IEnumerable<ColumnBalance>> GetColumnBalanceAsync(DateTime startDate, DateTime endDate, CancellationToken cancellationToken = default)
        {
            var requestUri = UriProvider.GetColumnBalanceUri(startDate, endDate);

            var jsonString = await GetAsync(requestUri, cancellationToken);

            // The raw response goes to a timestamped file, and the request address is appended to
            // a shared request log; both writes throw if the configured log directory does not
            // exist.
            if (_debugOutput)
            {
                File.WriteAllText($@"{ConfigService.Current.LogPath}\TordeLix - SnelStart - {DateTime.Now:yyyy-MM-dd HHmmss} - GetColumnBalance-Start({startDate:yyyy-MM-dd})-End({endDate:yyyy-MM-dd}).txt", jsonString);
                var logLocation = ConfigService.Current.LogPath + @"\TordeLix - SnelStart - API Requests.txt";
                var logEntry = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss} - {requestUri.AbsoluteUri}{Environment.NewLine}";
                File.AppendAllText(logLocation, logEntry);
            }

            return Deserialize<List<ColumnBalance>>(jsonString);
        }

        private async Task<string> GetAsync(Uri requestUri, CancellationToken cancellationToken = default)
        {
            if (requestUri is null)
            {
                throw new ArgumentNullException(nameof(requestUri));
            }

            var response = await HttpClient.GetAsync(requestUri, cancellationToken);

            ThrowOnError(response);

            return await response.Content.ReadAsStringAsync();
        }

        private static void ThrowOnError(HttpResponseMessage response)
        {
            if (response is null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            if (response.IsSuccessStatusCode)
            {
                return;
            }

            // This point is reached only for failing statuses, so EnsureSuccessStatusCode always
            // throws here; its message is kept and the exception is wrapped as ApiClientException.
            try
            {
                response.EnsureSuccessStatusCode();
            }
            catch (Exception exception)
            {
                throw new ApiClientException(exception.Message, exception);
            }
        }

        private static TValue Deserialize<TValue>(string value)
        {
            // A null or empty body gives default, which is null for the list types requested here.
            if (string.IsNullOrEmpty(value))
            {
                return default;
            }

            // The camel-case policy only affects properties without a JsonPropertyName attribute;
            // annotated properties keep their attribute names.
            var jsonSerializerOptions = new JsonSerializerOptions { PropertyNamingPolicy = JsonNamingPolicy.CamelCase };

            return (TValue)JsonSerializer.Deserialize(value, typeof(TValue), jsonSerializerOptions);
        }
    }
}
