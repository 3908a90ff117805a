using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// The reference classification (RGS) a ledger account is linked to.
    /// </summary>
    public class Rcsfi
    {
        [JsonPropertyName("code")]
        public string Code { get; set; }

        [JsonPropertyName("description")]
        public string Description { get; set; }
    }
}
