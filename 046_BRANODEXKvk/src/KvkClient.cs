/*
 * Performs blocking lookups for searches, base profiles, owners and establishments against the
 * configured base URI. Each public method checks its input, asks UriProvider for the request URI
 * and sends a GET through Request. A 404 is treated as not found, and any other response goes to
 * ThrowExceptionOnError before the body is read. Only then is the body read as camelCase JSON into
 * a DataTransfer type, which Mapper turns into the returned model. The HttpClient comes from
 * KvkClientFactory, so headers and certificate checking are already set on it.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text.Json;
using System.Text.Json.Serialization;
using System.Threading.Tasks;

namespace BRANODEX.Kvk
{
  internal class KvkClient : IKvkClient
  {
    private readonly HttpClient _httpClient;
    private readonly UriProvider _uriProvider;

    public KvkClient(HttpClient httpClient, UriProvider uriProvider)
    {
      _httpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
      _uriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
    }

    /// <summary>
    /// Search Companies (Documentatie: Zoeken - Resultaat)
    /// </summary>
    /// <param name="options"></param>
    /// <param name="pageNumber"></param>
    /// <param name="pageSize"></param>
    /// <returns></returns>
    public Result<SearchResult> Search(SearchOptions options, int pageNumber, int pageSize)
    {
      // pageNumber and pageSize are passed unchanged to UriProvider; no range check happens here.
      var requestUri = _uriProvider.GetSearchUri(options, pageNumber, pageSize);

      var response = Request(requestUri);

      // A 404 yields an empty result rather than an exception.
      if (IsNotFound(response))
      {
        return Result<SearchResult>.Empty();
      }

      // This call is reached only after the 404 case has returned, so a missing record never gets
      // here.
      response.ThrowExceptionOnError();

      return Mapper.ToResult(Deserialize<DataTransfer.Zoeken.Resultaat>(response)); 
    }

    /// <summary>
    /// Company Information (Documentatie: 3 - Basisprofiel)
    /// </summary>
    /// <param name="kvkNumber"></param>
    /// <returns>(null) if not found.</returns>
    public BaseProfile GetBaseProfile(string kvkNumber)
    {
      if (string.IsNullOrEmpty(kvkNumber))
      {
        throw new ArgumentNullException(nameof(kvkNumber));
      }

      var requestUri = _uriProvider.GetBaseProfileUri(kvkNumber);
      
      var response = Request(requestUri);

      // Not found is reported as null, so callers must check for null.
      if(IsNotFound(response))
      {
        return null;
      }

      response.ThrowExceptionOnError();

      return Mapper.MapToBaseProfile(Deserialize<DataTransfer.Basisprofiel>(response));
    }

    /// <summary>
    /// Owner of Company (Documentatie: 9 - Eigenaar)
    /// </summary>
    /// <param name="kvkNumber"></param>
    /// <returns>(null) if not found.</returns>
    public Owner GetOwner(string kvkNumber)
    {
      if (string.IsNullOrEmpty(kvkNumber))
      {
        throw new ArgumentNullException(nameof(kvkNumber));
      }

      var requestUri = _uriProvider.GetOwnerUri(kvkNumber);

      var response = Request(requestUri);

      if(IsNotFound(response))
      {
        return null;
      }
      
      response.ThrowExceptionOnError();

      return Mapper.MapToOwner(Deserialize<DataTransfer.Eigenaar>(response));
    }

    /// <summary>
    /// Main Company Statutory Establishment (Documentatie: 20 - Hoofdvestiging) 
    /// </summary>
    /// <param name="kvkNumber"></param>
    /// <returns>(null) if not found.</returns>
    public Establishment GetMainEstablishment(string kvkNumber)
    {
      if (string.IsNullOrEmpty(kvkNumber))
      {
        throw new ArgumentNullException(nameof(kvkNumber));
      }

      var requestUri = _uriProvider.GetMainEstablishmentUri(kvkNumber);

      var response = Request(requestUri);

      if(IsNotFound(response))
      {
        return null;
      }
      
      response.ThrowExceptionOnError();

      return Mapper.MapToEstablishment(Deserialize <DataTransfer.Vestiging>(response));
    }

    /// <summary>
    /// Company Trade Names and Statutory Establishments (Documentatie: 24 - Vestigingen) 
    /// </summary>
    /// <param name="kvkNumber"></param>
    /// <returns></returns>
    public IEnumerable<BaseEstablishment> GetBaseEstablishments(string kvkNumber)
    {
      // GetBaseEstablishments is an iterator, so this argument check, the request and the 404
      // handling run only when enumeration starts, not when the method is called. Enumerating the
      // result twice sends two requests.
      if (string.IsNullOrEmpty(kvkNumber))
      {
        throw new ArgumentNullException(nameof(kvkNumber));
      }

      var requestUri = _uriProvider.GetBaseEstablishmentsUri(kvkNumber);

      var response = Request(requestUri);

      if(IsNotFound(response))
      {
        // yield break ends the sequence with no items, so a missing number gives the same empty
        // sequence as one with no establishments.
        yield break;
      }
      
      response.ThrowExceptionOnError();

      var vestigingList = Deserialize<DataTransfer.VestigingList>(response);

      // Each DataTransfer entry is mapped only when the caller asks for the next item, not all at
      // once.
      foreach (var vestiging in vestigingList.Vestigingen)
      {
        var baseEstablishment = Mapper.MapToBaseEstablishment(vestiging);

        yield return baseEstablishment;
      }
    }

    /// <summary>
    /// Establishment Information (Documentatie: 26 - Vestiging)
    /// </summary>
    /// <param name="establishmentNumber"></param>
    /// <returns></returns>
    public Establishment GetEstablishment(string establishmentNumber)
    {
      if (string.IsNullOrEmpty(establishmentNumber))
      {
        throw new ArgumentNullException(nameof(establishmentNumber));
      }

      // Non-numeric text is rejected: "12ab" fails here, while "000000000001" passes.
      if (!long.TryParse(establishmentNumber, out var _))
      {
        throw new ArgumentException("Invalid EstablishmentNumber", nameof(establishmentNumber));
      }

      // A string of zeros such as "000" parses to 0 and is rejected as empty, while a negative
      // value such as "-5" passes both checks.
      if(Convert.ToInt64(establishmentNumber) == 0L)
      {
        throw new ArgumentException("Empty EstablishmentNumber", nameof(establishmentNumber));
      }

      var requestUri = _uriProvider.GetEstablishmentUri(establishmentNumber);

      var response = Request(requestUri);
      
      if(IsNotFound(response))
      {
        return null;
      }

      response.ThrowExceptionOnError();

      return Mapper.MapToEstablishment(Deserialize <DataTransfer.Vestiging>(response));
    }

    private HttpResponseMessage Request(Uri requestUri)
    {
      // The default value of a reference type is null, so this is a null check.
      if(requestUri == default)
      {
        throw new ArgumentNullException(nameof(requestUri));
      }

      async Task<HttpResponseMessage> InnerRequest()
      {
        return await _httpClient.GetAsync(requestUri).ConfigureAwait(false);
      }

      // The async GET runs on a thread-pool thread via Task.Run, and the caller blocks until it
      // finishes. GetAwaiter().GetResult rethrows the original exception rather than an
      // AggregateException, and ConfigureAwait(false) keeps the continuation off any captured
      // context.
      return Task.Run(InnerRequest).GetAwaiter().GetResult();
    }

    private static string GetContent(HttpResponseMessage response)
    {
      if (response == null)
      {
        throw new ArgumentNullException(nameof(response));
      }

      async Task<string> InnerRequest()
      {
        return await response.Content.ReadAsStringAsync().ConfigureAwait(false);
      }

      // Reads the whole body as a string, blocking in the same way as Request.
      return Task.Run(InnerRequest).GetAwaiter().GetResult();
    }

    private static bool IsNotFound(HttpResponseMessage response)
    {
      if(response == null)
      {
        throw new ArgumentNullException(nameof(response));
      }

      // Only 404 counts as not found; every other status, success or not, goes on to
      // ThrowExceptionOnError.
      return response.StatusCode == System.Net.HttpStatusCode.NotFound;
    }

    private static TValue Deserialize<TValue>(HttpResponseMessage response)
    {
      if(response == null)
      {
        throw new ArgumentNullException(nameof(response));
      }

      var content = GetContent(response);

      // The camelCase policy matches a property such as Vestigingen to the JSON name vestigingen.
      // The options are built anew on each call.
      var options = new JsonSerializerOptions
      {
        PropertyNamingPolicy = JsonNamingPolicy.CamelCase
      };

      // The non-generic overload returns object, so the cast to TValue is needed; a JSON null body
      // yields null.
      return (TValue)JsonSerializer.Deserialize(content, typeof(TValue), options);
    }
  }
}
