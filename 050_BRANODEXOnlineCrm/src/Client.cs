using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm.JsonConverters;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Base of the CRM managers and providers: sends JSON requests through the configured
    /// <c>HttpClient</c> and turns failed responses into client exceptions.
    /// </summary>
    internal abstract class Client
    {
        /// <summary>
        /// Property names are camel case; interface-typed values are read and written as their
        /// implementation, so every member of the model travels.
        /// </summary>
        private static readonly JsonSerializerOptions SerializerOptions = new JsonSerializerOptions
        {
            PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
            PropertyNameCaseInsensitive = true,
            Converters =
            {
                new AbstractionJsonConverterFactory<Account, IAccount>(),
                new AbstractionJsonConverterFactory<AccountAddress, IAccountAddress>(),
                new AbstractionJsonConverterFactory<Contact, IContact>(),
                new AbstractionJsonConverterFactory<Person, IPerson>(),
            }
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

        protected async Task<TResult> PostAsync<TResult, TValue>(Uri uri, TValue value, CancellationToken cancellationToken)
        {
            using (var content = CreateContent(value))
            using (var response = await HttpClient.PostAsync(uri, content, cancellationToken).ConfigureAwait(false))
            {
                await EnsureSuccessAsync(response).ConfigureAwait(false);
                return await ReadAsync<TResult>(response).ConfigureAwait(false);
            }
        }

        protected async Task PutAsync<TValue>(Uri uri, TValue value, CancellationToken cancellationToken)
        {
            using (var content = CreateContent(value))
            using (var response = await HttpClient.PutAsync(uri, content, cancellationToken).ConfigureAwait(false))
            {
                await EnsureSuccessAsync(response).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// Validates all data annotations of the instance and throws with every failed rule.
        /// </summary>
        protected static void EnsureValid(object instance)
        {
            if (instance == null)
            {
                throw new ArgumentNullException(nameof(instance));
            }

            var validationResults = new List<ValidationResult>();
            if (!Validator.TryValidateObject(instance, new ValidationContext(instance), validationResults, true))
            {
                throw new ValidationFailedException(validationResults);
            }
        }

        private static HttpContent CreateContent<TValue>(TValue value)
        {
            var json = JsonSerializer.Serialize(value, SerializerOptions);
            return new StringContent(json, Encoding.UTF8, "application/json");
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
        /// failure a CrmClientException.
        /// </summary>
        private static async Task EnsureSuccessAsync(HttpResponseMessage response)
        {
            if (response.IsSuccessStatusCode)
            {
                return;
            }

            ErrorResponse errorResponse = null;
            if (response.Content?.Headers.ContentType != null && response.Content.IsJsonContent())
            {
                errorResponse = await ReadAsync<ErrorResponse>(response).ConfigureAwait(false);
            }

            var message = string.IsNullOrEmpty(errorResponse?.Message)
                ? $"{(int)response.StatusCode} {response.ReasonPhrase}"
                : errorResponse.Message;

            if (response.StatusCode == HttpStatusCode.Unauthorized || response.StatusCode == HttpStatusCode.Forbidden)
            {
                throw new UnauthorizedAccessException(message);
            }

            if (response.IsUnprocessableEntityResponse())
            {
                throw new ValidationFailedException(new[] { new ValidationResult(errorResponse?.Error?.Details ?? message) });
            }

            if (!string.IsNullOrEmpty(errorResponse?.Message))
            {
                throw new UserFriendlyException(errorResponse.Message);
            }

            throw new CrmClientException(message);
        }
    }
}
