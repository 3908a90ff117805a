using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Base of the DigiRecord providers and managers: sends requests through the configured
    /// <c>HttpClient</c>, reads JSON answers and turns failed responses into client exceptions.
    /// </summary>
    internal abstract class Client
    {
        private static readonly JsonSerializerOptions SerializerOptions = new JsonSerializerOptions
        {
            PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
            PropertyNameCaseInsensitive = true,
        };

        protected Client(HttpClient httpClient, UriProvider uriProvider, int pageSize)
        {
            HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));

            // The paging loops stop on a page shorter than PageSize, so it must be positive.
            if (pageSize < 1)
            {
                throw new ArgumentOutOfRangeException(nameof(pageSize));
            }

            PageSize = pageSize;
        }

        protected HttpClient HttpClient { get; }

        protected UriProvider UriProvider { get; }

        protected int PageSize { get; }

        /// <summary>
        /// Returns the deserialized body, or the default value when the resource is not found.
        /// </summary>
        protected async Task<TResult> GetAsync<TResult>(Uri uri, CancellationToken cancellationToken)
        {
            using (var response = await HttpClient.GetAsync(uri, cancellationToken).ConfigureAwait(false))
            {
                if (response.StatusCode == HttpStatusCode.NotFound)
                {
                    return default;
                }

                await EnsureSuccessAsync(response).ConfigureAwait(false);
                return await ReadAsync<TResult>(response).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// Returns the body as a stream the caller must dispose; the response stays open until then.
        /// </summary>
        protected async Task<Stream> GetStreamAsync(Uri uri, CancellationToken cancellationToken)
        {
            var response = await HttpClient.GetAsync(uri, HttpCompletionOption.ResponseHeadersRead, cancellationToken).ConfigureAwait(false);
            await EnsureSuccessAsync(response).ConfigureAwait(false);
            return await response.Content.ReadAsStreamAsync().ConfigureAwait(false);
        }

        protected async Task<TResult> PostFormAsync<TResult>(Uri uri, IEnumerable<KeyValuePair<string, string>> parameters, CancellationToken cancellationToken)
        {
            using (var content = new FormUrlEncodedContent(parameters))
            {
                return await PostAsync<TResult>(uri, content, cancellationToken).ConfigureAwait(false);
            }
        }

        protected async Task<TResult> PostAsync<TResult>(Uri uri, HttpContent content, CancellationToken cancellationToken)
        {
            using (var response = await HttpClient.PostAsync(uri, content, cancellationToken).ConfigureAwait(false))
            {
                await EnsureSuccessAsync(response).ConfigureAwait(false);
                return await ReadAsync<TResult>(response).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// An empty body gives the default value.
        /// </summary>
        private static async Task<TResult> ReadAsync<TResult>(HttpResponseMessage response)
        {
            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
            return string.IsNullOrWhiteSpace(json) ? default : JsonSerializer.Deserialize<TResult>(json, SerializerOptions);
        }

        /// <summary>
        /// 401 and 403 become UnauthorizedAccessException, 422 a ValidationFailedException, a
        /// failure that carries a message for the user a UserFriendlyException, and any other
        /// failure a DigiRecordClientException.
        /// </summary>
        private static async Task EnsureSuccessAsync(HttpResponseMessage response)
        {
            if (response.IsSuccessStatusCode)
            {
                return;
            }

            ErrorResponse errorResponse = null;
            if (response.Content != null && response.Content.IsJsonContent())
            {
                errorResponse = await ReadAsync<ErrorResponse>(response).ConfigureAwait(false);
            }

            response.Dispose();

            var message = string.IsNullOrEmpty(errorResponse?.Message)
                ? $"{(int)response.StatusCode} {response.ReasonPhrase}"
                : errorResponse.Message;

            if (response.StatusCode == HttpStatusCode.Unauthorized || response.StatusCode == HttpStatusCode.Forbidden)
            {
                throw new UnauthorizedAccessException(message);
            }

            if (response.IsUnprocessableEntityResponse())
            {
                throw new ValidationFailedException(new[] { new ValidationResult(message) });
            }

            if (!string.IsNullOrEmpty(errorResponse?.Message))
            {
                throw new UserFriendlyException(errorResponse.Message);
            }

            throw new DigiRecordClientException(message);
        }

        /// <summary>
        /// Error body sent back by the service.
        /// </summary>
        private class ErrorResponse
        {
            public string Message { get; set; }
        }
    }
}
