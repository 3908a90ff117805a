using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// One booked line of a grouped ledger.
    /// </summary>
    public class LedgerLineModel
    {
        [JsonPropertyName("description")]
        public string Description { get; set; }

        [JsonPropertyName("amount")]
        public decimal Amount { get; set; }
    }
}
