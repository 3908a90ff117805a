/*
 * Reads the current user's full name and current division number from JSON.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class Me
  {
    [JsonPropertyName("FullName")]
    public string Name { get; set; }

    [JsonPropertyName("CurrentDivision")]
    public int DivisionCode { get; set; }
  }
}
