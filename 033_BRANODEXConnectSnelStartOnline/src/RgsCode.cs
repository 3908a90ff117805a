/*
 * Holds one versioned RGS code of a ledger account; the version must parse as System.Version, for
 * example "3.5".
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class RgsCode
    {
        [JsonPropertyName("versie")]
        public string Version { get; set; }

        [JsonPropertyName("rgsCode")]
        public string Code { get; set; }

        public override string ToString() => $"{Code} (Version: {Version})";
    }
}
