/*
 * JSON shape of an account, each property bound to the same-named JSON field through
 * System.Text.Json attributes; the mapper copies Number and ReferenceCode from it into ledger
 * lines.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System;

    using System.Text.Json.Serialization;

    public class Account
    {
        [JsonPropertyName("Name")]
        public string Name { get; set; }

        [JsonPropertyName("Number")]
        public string Number { get; set; }

        [JsonPropertyName("ReferenceCode")]
        public string ReferenceCode { get; set; }

        [JsonPropertyName("Type")]
        public int Type { get; set; }

        [JsonPropertyName("TypeDescription")]
        public string TypeDescription { get; set; }

        [JsonPropertyName("IsActive")]
        public bool IsActive { get; set; }

        /// <summary>
        /// Non-nullable, so a field absent from the JSON leaves the DateTimeOffset default value.
        /// </summary>
        [JsonPropertyName("ModifiedUtc")]
        public DateTimeOffset ModifiedUtc { get; set; }
    }
}
