/*
 * Base for API models that maps the JSON "_meta" object onto Meta.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    public class Item
    {
        [JsonPropertyName("_meta")]
        public ItemMetaData Meta { get; set; }
    }
}
