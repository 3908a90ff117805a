/*
 * Represents a SnelStart relation: the inherited id and address plus its relation number and name.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class Relation : EntityReference
    {
        [JsonPropertyName("relatiecode")]
        public int Number { get; set; }

        [JsonPropertyName("naam")]
        public string Name { get; set; }

        public override string ToString() => $"{Name} (Number: {Number})";
    }
}
