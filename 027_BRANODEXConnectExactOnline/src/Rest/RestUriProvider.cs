/*
 * Builds request addresses by resolving relative paths against one absolute base URI.
 */
using System;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class RestUriProvider
  {
    public RestUriProvider(string baseUri)
    {
      if (string.IsNullOrEmpty(baseUri))
        throw new ArgumentNullException(nameof(baseUri));

      // With a base ending in "v1/", paths are appended after v1; without the trailing slash, v1
      // is replaced.
      BaseUri = new Uri(baseUri);
    }

    private Uri BaseUri { get; }

    public Uri GetMeUri() => new Uri(BaseUri, $"current/Me?$select=CurrentDivision,FullName");

    public Uri GetDivisionsUri(int division) => new Uri(BaseUri, $"{division}/system/Divisions");

    /// <summary>
    /// Keeps only scheme codes with a fixed prefix, sorted by account code, then scheme code
    /// descending.
    /// </summary>
    public Uri GetLedgerAccountClassificationMappingsUri(int division)
      => new Uri(BaseUri, $"{division}/financial/GLAccountClassificationMappings?$select="
      + $"ClassificationCode,GLAccountCode,GLSchemeCode&$filter=startswith(GLSchemeCode, 'RGS versie') eq true&$orderby=GLAccountCode,GLSchemeCode desc");
  }
}
