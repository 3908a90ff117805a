/*
 * Reads users, company settings, accounts and account balances from a paged JSON HTTP API and
 * turns each response into data-transfer objects. Every call follows the same chain: UriProvider
 * builds the address, Request sends a GET synchronously, ThrowOnNotAuthorized and ThrowOnError
 * turn failed statuses into ApiClientException, and GetContent reads the body. An optional debug
 * copy of the body is then written under the configured log path, and Deserialize maps the
 * camelCase JSON onto the result type. The list methods are lazy iterators that fetch one page of
 * PageSize items at a time, so no request is made until the caller enumerates, and errors surface
 * during enumeration.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading.Tasks;
using BRANODEX.Connect.Visma.Services.DataTransfer;
using BRANODEX.Configuration;
using Account = BRANODEX.Connect.Visma.Services.DataTransfer.Account;
using CompanySettings = BRANODEX.Connect.Visma.Services.DataTransfer.CompanySettings;

namespace BRANODEX.Connect.Visma.Services
{
    /// <summary>
    /// Holds no per-call state besides the injected client, URI provider and debug flag, so one
    /// instance can serve several calls in sequence; the HttpClient must already carry any headers
    /// and the bearer token, since nothing here adds them.
    /// </summary>
    public class ApiClient
    {
        private readonly bool _debugOutput;
        /// <summary>
        /// Page size sent with each list request and also the stop rule: a page holding exactly
        /// this many items means another page may follow.
        /// </summary>
        private const int PageSize = 1000;

        public ApiClient(HttpClient httpClient, UriProvider uriProvider, bool debugOutput)
        {
            HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
            _debugOutput = debugOutput;
        }

        protected HttpClient HttpClient { get; }
        protected UriProvider UriProvider { get; }

        /// <summary>
        /// Stops enumerating at the first user flagged as current, so later pages are fetched only
        /// while no match has been found; returns null if no page contains one.
        /// </summary>
        public User GetCurrentUser()
        {
            var users = GetUsers();
            return users.FirstOrDefault(user => user.IsCurrentUser);
        }

        private IEnumerable<User> GetUsers()
        {
            // Trace with 2,500 users: page 1 yields 1000 and page 2 yields 1000, so both advance;
            // page 3 yields 500 and the loop ends. With exactly 2,000 users, a third request
            // returns no items and ends it.
            var pageNumber = 1;
            int count;
            do
            {
                // Reset for each page so the stop test counts only this page's items.
                count = 0;
                var requestUri = UriProvider.GetUsersUri(pageNumber, PageSize);
                var response = Request(requestUri);
                // Checked before ThrowOnError so that 401 and 403 give the specific "Not
                // Authorized" error instead of the generic status message.
                ThrowOnNotAuthorized(response);
                ThrowOnError(response);
                var content = GetContent(response);
                // The status is checked first, so only successful bodies reach the debug file; the
                // file name holds the page number and a timestamp to the second.
                if (_debugOutput)
                {
                    File.WriteAllText($@"{ConfigService.Current.LogPath}\TordeLix - Visma - {DateTime.Now:yyyy-MM-dd HHmmss} - GetUsers-Page({pageNumber:D3})-PageSize({PageSize:D3}).txt", content);
                }
                var resultObject = Deserialize<PaginatedResponse<User>>(content);
                foreach (var user in resultObject.Items)
                {
                    count++;
                    yield return user;
                }
                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize);
        }

        /// <summary>
        /// A single, unpaged request; returns null when the body is empty, following Deserialize.
        /// </summary>
        public CompanySettings GetCompanySettings()
        {
            var requestUri = UriProvider.GetCompanyNameUri();
            var response = Request(requestUri);
            ThrowOnNotAuthorized(response);
            ThrowOnError(response);
            var content = GetContent(response);
            if (_debugOutput)
            {
                File.WriteAllText($@"{ConfigService.Current.LogPath}\TordeLix - Visma - {DateTime.Now:yyyy-MM-dd HHmmss} - GetCompanySettings.txt", content);
            }
            return Deserialize<CompanySettings>(content);
        }


        /// <summary>
        /// Same paging as GetUsers; each account is yielded as soon as its page is read, and a
        /// caller that stops early skips the remaining pages.
        /// </summary>
        public IEnumerable<Account> GetAccounts()
        {
            var pageNumber = 1;
            int count;
            do
            {
                count = 0;
                var requestUri = UriProvider.GetAccountsUri(pageNumber, PageSize);
                var response = Request(requestUri);
                ThrowOnNotAuthorized(response);
                ThrowOnError(response);
                var content = GetContent(response);
                if (_debugOutput)
                {
                    File.WriteAllText($@"{ConfigService.Current.LogPath}\TordeLix - Visma - {DateTime.Now:yyyy-MM-dd HHmmss} - GetAccounts-Page({pageNumber:D3})-PageSize({PageSize:D3}).txt", content);
                }
                var resultObject = Deserialize<PaginatedResponse<Account>>(content);
                foreach (var account in resultObject.Items)
                {
                    count++;
                    yield return account;
                }
                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize);
        }

        /// <summary>
        /// Balances up to endDate, paged like GetAccounts; the date goes into the request URI and,
        /// with debug output on, into each dump file name.
        /// </summary>
        public IEnumerable<AccountBalance> GetAccountBalances(DateTime endDate)
        {
            var pageNumber = 1;
            int count;
            do
            {
                count = 0;
                var requestUri = UriProvider.GetAccountBalancesUri(endDate, pageNumber, PageSize);
                var response = Request(requestUri);
                ThrowOnNotAuthorized(response);
                ThrowOnError(response);
                var content = GetContent(response);
                if (_debugOutput)
                {
                    File.WriteAllText($@"{ConfigService.Current.LogPath}\TordeLix - Visma - {DateTime.Now:yyyy-MM-dd HHmmss} - GetAccountBalances-Date({endDate:yyyy-MM-dd})-Page({pageNumber:D3})-PageSize({PageSize:D3}).txt", content);
                }
                var resultObject = Deserialize<PaginatedResponse<AccountBalance>>(content);
                foreach (var accountBalance in resultObject.Items)
                {
                    count++;
                    yield return accountBalance;
                }
                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize);
        }

        /// <summary>
        /// Runs the asynchronous GET on a thread-pool thread and blocks for its result; because the
        /// await inside Task.Run does not capture the caller's synchronization context, blocking on
        /// the UI thread does not wait on that same thread.
        /// </summary>
        private HttpResponseMessage Request(Uri requestUri)
        {
            if (requestUri == null)
            {
                throw new ArgumentNullException(nameof(requestUri));
            }
            async Task<HttpResponseMessage> TaskAction() => await HttpClient.GetAsync(requestUri);
            return Task.Run(TaskAction).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Reads the whole body as a string, using the same blocking pattern as Request.
        /// </summary>
        private static string GetContent(HttpResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            async Task<string> TaskAction() => await response.Content.ReadAsStringAsync();
            return Task.Run(TaskAction).GetAwaiter().GetResult();
        }

        private static void ThrowOnNotAuthorized(HttpResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            if (response.StatusCode is HttpStatusCode.Forbidden or HttpStatusCode.Unauthorized)
            {
                throw new ApiClientException("Not Authorized");
            }
        }

        /// <summary>
        /// Any other non-success status, such as 404 or 500, is turned into an HttpRequestException
        /// by EnsureSuccessStatusCode and rewrapped, so callers only need to catch
        /// ApiClientException; the original stays as the inner exception.
        /// </summary>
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
            try
            {
                response.EnsureSuccessStatusCode();
            }
            catch (HttpRequestException exception)
            {
                throw new ApiClientException(exception.Message, exception);
            }
        }

        /// <summary>
        /// Null or empty content returns default(TResult) without parsing. The camelCase policy
        /// lets JSON such as "isCurrentUser" bind to the IsCurrentUser property.
        /// </summary>
        private static TResult Deserialize<TResult>(string content)
        {
            if (string.IsNullOrEmpty(content))
            {
                return default;
            }
            var jsonSerializerOptions = new JsonSerializerOptions { PropertyNamingPolicy = JsonNamingPolicy.CamelCase };
            return (TResult)JsonSerializer.Deserialize(content, typeof(TResult), jsonSerializerOptions);
        }
    }
}
