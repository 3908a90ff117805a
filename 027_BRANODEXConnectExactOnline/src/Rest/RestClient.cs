/*
 * Reads data from the JSON REST service over a supplied HttpClient, building each address with
 * RestUriProvider. Every public call goes through GetAsync, which sends a GET, turns an error
 * status into an exception via ThrowOnError and parses the body with Deserialize. The list calls
 * follow the __next link page by page and gather all results into one list. Each async method has
 * a blocking twin.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class RestClient
  {
    public RestClient(HttpClient httpClient, RestUriProvider uriProvider)
    {
      HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
      UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
    }

    private HttpClient HttpClient { get; }

    private RestUriProvider UriProvider { get; }

    /// <summary>
    /// Runs the async call on the thread pool and blocks for it, so its awaits do not need the
    /// caller's synchronization context; no cancellation token is passed.
    /// </summary>
    public Me GetMe()
      => Task.Run(async () => await GetMeAsync()).GetAwaiter().GetResult();

    public async Task<Me> GetMeAsync(CancellationToken cancellationToken = default)
    {
      var uri = UriProvider.GetMeUri();

      var response = await GetAsync<Response<Me>>(uri, cancellationToken);

      // Returns the first result, or null when the reply holds none.
      return response?.Container.Results.FirstOrDefault();
    }

    public IEnumerable<Division> GetDivisions(int division)
      => Task.Run(async () => await GetDivisionsAsync(division)).GetAwaiter().GetResult();

    public async Task<IEnumerable<Division>> GetDivisionsAsync(int division, CancellationToken cancellationToken = default)
    {
      var uri = UriProvider.GetDivisionsUri(division);
      var result = new List<Division>();

      // Requests pages until a reply has no __next link or cancellation is seen between pages; the
      // pages read so far are then returned, not discarded.
      do
      {
        var response = await GetAsync<Response<Division>>(uri, cancellationToken);
        if (response == null)
          return result;

        result.AddRange(response.Container.Results);

        // The __next value is taken as an absolute address and replaces the provider's URI for
        // later pages.
        uri = !string.IsNullOrEmpty(response.Container.NextPageUrl) ? new Uri(response.Container.NextPageUrl) : null;
      } while (uri != null && !cancellationToken.IsCancellationRequested);

      return result;
    }
    public IEnumerable<LedgerAccountClassificationMapping> GetLedgerAccountClassificationMappings(int division)
      => Task.Run(async () => await GetLedgerAccountClassificationMappingsAsync(division)).GetAwaiter().GetResult();

    public async Task<IEnumerable<LedgerAccountClassificationMapping>> GetLedgerAccountClassificationMappingsAsync(int division, CancellationToken cancellationToken = default)
    {
      var uri = UriProvider.GetLedgerAccountClassificationMappingsUri(division);
      var result = new List<LedgerAccountClassificationMapping>();

      // Same paging loop as GetDivisionsAsync, over the mappings query.
      do
      {
        var response = await GetAsync<Response<LedgerAccountClassificationMapping>>(uri, cancellationToken);
        if (response == null)
          return result;

        result.AddRange(response.Container.Results);

        uri = !string.IsNullOrEmpty(response.Container.NextPageUrl) ? new Uri(response.Container.NextPageUrl) : null;
      } while (uri != null && !cancellationToken.IsCancellationRequested);

      return result;
    }

    private async Task<TResult> GetAsync<TResult>(Uri requestUri, CancellationToken cancellationToken = default)
      where TResult : class, new()
    {
      if (requestUri == null)
        throw new ArgumentNullException(nameof(requestUri));

      var response = await HttpClient.GetAsync(requestUri, cancellationToken);

      // Checked before parsing so an error body is never deserialized as TResult.
      ThrowOnError(response);

      return Deserialize<TResult>(response);
    }

    /// <summary>
    /// Prefers the service's own error text: a failed reply whose body parses as ErrorResponse with
    /// a non-empty message raises ServiceClientException; otherwise EnsureSuccessStatusCode raises
    /// HttpRequestException with the status.
    /// </summary>
    private static void ThrowOnError(HttpResponseMessage response)
    {
      if (response == null)
        throw new ArgumentNullException(nameof(response));

      if (response.IsSuccessStatusCode)
        return;

      ErrorResponse r;
      try
      {
        r = Deserialize<ErrorResponse>(response);
      }
      catch (System.Text.Json.JsonException)
      {
        // A body that is not JSON falls through to the generic status exception.
        r = null;
      }
      if (r?.Error?.Message != null && !string.IsNullOrEmpty(r.Error.Message.Value))
        throw new ServiceClientException(r.Error.Message.Value);

      response.EnsureSuccessStatusCode();
    }

    private static TValue Deserialize<TValue>(HttpResponseMessage response)
    {
      if (response == null)
        throw new ArgumentNullException(nameof(response));

      // read json from response
      var value = Task.Run(async () => await response.Content.ReadAsStringAsync())
        .GetAwaiter().GetResult();

      // JsonPropertyName attributes on the models take precedence over this camel-case policy,
      // which only affects properties without one.
      var options = new System.Text.Json.JsonSerializerOptions
      {
        PropertyNamingPolicy = System.Text.Json.JsonNamingPolicy.CamelCase
      };

      return (TValue)System.Text.Json.JsonSerializer.Deserialize(value, typeof(TValue), options);
    }
  }
}
