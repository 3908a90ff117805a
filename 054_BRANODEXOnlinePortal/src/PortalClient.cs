using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// Reads licensees from the portal API (<c>_api/licensees</c>), page by page.
    /// </summary>
    internal class PortalClient : IPortalClient
    {
        private static readonly JsonSerializerOptions SerializerOptions = new JsonSerializerOptions
        {
            PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
            PropertyNameCaseInsensitive = true,
        };

        private readonly HttpClient _httpClient;
        private readonly Uri _baseUri;

        public PortalClient(HttpClient httpClient, Uri baseUri, int pageSize = 50)
        {
            _httpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            _baseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
            if (pageSize < 1) throw new ArgumentOutOfRangeException(nameof(pageSize));
            PageSize = pageSize;
        }

        protected int PageSize { get; }

        public IEnumerable<ILicensee> GetLicensees()
        {
            return Task.Run(async () => await GetLicenseesAsync(null, CancellationToken.None)).GetAwaiter().GetResult();
        }

        public IEnumerable<ILicensee> SearchLicensees(string query)
        {
            if (string.IsNullOrEmpty(query)) throw new ArgumentNullException(nameof(query));

            return Task.Run(async () => await GetLicenseesAsync(query, CancellationToken.None)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Throws <see cref="LicenseeNotFoundException"/> when the portal answers 404.
        /// </summary>
        public async Task<ILicensee> GetLicenseeByLicenseeNumberAsync(string licenseeNumber, CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrEmpty(licenseeNumber)) throw new ArgumentNullException(nameof(licenseeNumber));

            var uri = new Uri(_baseUri, $"_api/licensees/{Uri.EscapeDataString(licenseeNumber)}");
            return await GetAsync<Licensee>(uri, cancellationToken).ConfigureAwait(false) ?? throw new LicenseeNotFoundException(licenseeNumber);
        }

        /// <summary>
        /// Gathers page after page until one comes back shorter than PageSize.
        /// </summary>
        private async Task<IEnumerable<ILicensee>> GetLicenseesAsync(string query, CancellationToken cancellationToken)
        {
            var result = new List<ILicensee>();
            var pageNumber = 1;
            int count;
            do
            {
                var search = string.IsNullOrEmpty(query) ? string.Empty : $"$search={WebUtility.UrlEncode(query)}&";
                var skip = pageNumber > 1 ? $"$skip={PageSize * (pageNumber - 1)}&" : string.Empty;
                var uri = new Uri(_baseUri, $"_api/licensees?{search}{skip}$top={PageSize}");
                var page = await GetAsync<Licensee[]>(uri, cancellationToken).ConfigureAwait(false) ?? new Licensee[0];
                count = page.Length;
                result.AddRange(page);
                pageNumber++;
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// The default value for 404; UnauthorizedAccessException for 401 and 403; any other
        /// failure throws HttpRequestException.
        /// </summary>
        private async Task<TResult> GetAsync<TResult>(Uri uri, CancellationToken cancellationToken)
        {
            using (var response = await _httpClient.GetAsync(uri, cancellationToken).ConfigureAwait(false))
            {
                if (response.StatusCode == HttpStatusCode.NotFound)
                {
                    return default;
                }

                if (response.StatusCode == HttpStatusCode.Unauthorized || response.StatusCode == HttpStatusCode.Forbidden)
                {
                    throw new UnauthorizedAccessException($"{(int)response.StatusCode} {response.ReasonPhrase}");
                }

                response.EnsureSuccessStatusCode();
                using (Stream stream = await response.Content.ReadAsStreamAsync().ConfigureAwait(false))
                {
                    return await JsonSerializer.DeserializeAsync<TResult>(stream, SerializerOptions).ConfigureAwait(false);
                }
            }
        }
    }
}
