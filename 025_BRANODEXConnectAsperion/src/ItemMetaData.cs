using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// The "_meta" object of an API resource.
    /// </summary>
    public class ItemMetaData
    {
        [JsonPropertyName("id")]
        public string Id { get; set; }
    }
}
