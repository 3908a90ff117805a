using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.Json;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    /// Synchronous client for the Multivers API; the HttpClient carries the bearer token.
    /// </summary>
    public class ApiClient
    {
        public ApiClient(HttpClient httpClient, UriProvider uriProvider)
        {
            HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
        }

        protected HttpClient HttpClient { get; }
        protected UriProvider UriProvider { get; }

        public SessionInfo GetSessionInfo()
        {
            return Get<SessionInfo>(UriProvider.GetSessionInfoUri());
        }

        public IEnumerable<Administration> GetAdministrations()
        {
            return Get<List<Administration>>(UriProvider.GetAdministrationsUri());
        }

        /// <summary>
        /// Accounts whose debit and credit are both zero are left out; the balance is debit minus credit.
        /// </summary>
        public TrialBalance GetTrialBalance(String administration, Int32 fiscalYear, Int32 period)
        {
            var lines = Get<List<TrialBalanceLine>>(UriProvider.GetTrialBalanceUri(administration, fiscalYear, period));
            return new TrialBalance
            {
                LedgerAccountBalances = lines
                    .Where(line => line.Debit != 0 || line.Credit != 0)
                    .Select(line => new LedgerAccountBalance
                    {
                        Code = line.AccountId,
                        RgsCode = line.RgsCode,
                        Description = line.Description,
                        Debit = line.Debit,
                        Credit = line.Credit,
                        Balance = line.Debit - line.Credit
                    })
                    .ToList()
            };
        }

        /// <summary>
        /// A refused token raises UnauthorizedAccessException; any other failure ApiClientException with the
        /// status and the body the API returned.
        /// </summary>
        private T Get<T>(Uri requestUri) where T : new()
        {
            using (var response = HttpClient.GetAsync(requestUri).GetAwaiter().GetResult())
            {
                var content = response.Content.ReadAsStringAsync().GetAwaiter().GetResult();
                if (response.StatusCode == HttpStatusCode.Unauthorized)
                {
                    throw new UnauthorizedAccessException();
                }
                if (!response.IsSuccessStatusCode)
                {
                    throw new ApiClientException($"Multivers gaf een fout terug ({(Int32)response.StatusCode} {response.ReasonPhrase}): {content}");
                }
                return String.IsNullOrWhiteSpace(content) ? new T() : JsonSerializer.Deserialize<T>(content);
            }
        }
    }
}
