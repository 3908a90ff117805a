/*
 * Language-tagged text; ThrowOnError uses its Value as the service's error message.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class Message
  {
    [JsonPropertyName("lang")]
    public string Language { get; set; }

    [JsonPropertyName("value")]
    public string Value { get; set; }
  }
}
