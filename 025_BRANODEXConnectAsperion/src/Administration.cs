using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// An administration (tenant) the signed-in user can reach; its id goes in the X-Tenant-Id header.
    /// </summary>
    public class Administration : Item
    {
        [JsonPropertyName("id")]
        public int Id { get; set; }

        [JsonPropertyName("name")]
        public string Name { get; set; }
    }
}
