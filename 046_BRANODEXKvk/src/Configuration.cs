using System;

namespace BRANODEX.Kvk
{
  /// <summary>
  /// Immutable pair of a base address and an API key. The key is kept exactly as supplied and is
  /// decrypted only when the HTTP client is configured.
  /// </summary>
  public class Configuration : IConfiguration
  {
    public Configuration(Uri uri, string apiKey)
    {
      Uri = uri ?? throw new ArgumentNullException(nameof(uri));

      // An empty key is rejected with the same exception type as null, so callers get
      // ArgumentNullException for both cases.
      if(string.IsNullOrEmpty(apiKey))
      {
        throw new ArgumentNullException(nameof(apiKey));
      }

      ApiKey = apiKey;
    }

    /// <summary>
    /// Gets the URI.
    /// </summary>
    /// <value>
    /// The URI.
    /// </value>
    public Uri Uri { get; }
    
    /// <summary>
    /// Gets the API key.
    /// </summary>
    /// <value>
    /// The API key.
    /// </value>
    public string ApiKey { get; }
  }
}
