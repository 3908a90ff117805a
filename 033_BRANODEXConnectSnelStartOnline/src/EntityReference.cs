/*
 * Holds the identifier and resource address of a SnelStart entity and serves as the base class of
 * Relation.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class EntityReference
    {
        [JsonPropertyName("id")]
        public string Id { get; set; }

        [JsonPropertyName("uri")]
        public string Uri { get; set; }
    }
}
