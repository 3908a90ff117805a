/*
 * Mirror the paged JSON envelope d.results with d.__next; defaults keep Container and Results
 * non-null when the JSON omits them.
 */
using System.Collections.Generic;
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class Container<T>
  {
    [JsonPropertyName("results")]
    public List<T> Results { get; set; } = new List<T>();

    /// <summary>
    /// Empty or absent on the last page, which ends RestClient's paging loop.
    /// </summary>
    [JsonPropertyName("__next")]
    public string NextPageUrl { get; set; }
  }

  public class Response<T>
  {
    [JsonPropertyName("d")]
    public Container<T> Container { get; set; } = new Container<T>();
  }
}
