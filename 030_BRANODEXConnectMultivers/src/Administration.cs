using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    /// An administration (database) the signed-in user can reach.
    /// </summary>
    public class Administration
    {
        [JsonPropertyName("id")]
        public string Id { get; set; }

        [JsonPropertyName("name")]
        public string Name { get; set; }
    }

    /// <summary>
    /// Who the access token belongs to.
    /// </summary>
    public class SessionInfo
    {
        [JsonPropertyName("userId")]
        public string UserId { get; set; }
    }

    /// <summary>
    /// One line of the trial balance the API returns.
    /// </summary>
    public class TrialBalanceLine
    {
        [JsonPropertyName("accountId")]
        public string AccountId { get; set; }

        [JsonPropertyName("description")]
        public string Description { get; set; }

        [JsonPropertyName("rgsCode")]
        public string RgsCode { get; set; }

        [JsonPropertyName("debit")]
        public decimal Debit { get; set; }

        [JsonPropertyName("credit")]
        public decimal Credit { get; set; }
    }
}
