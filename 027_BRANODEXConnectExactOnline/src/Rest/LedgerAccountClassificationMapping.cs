/*
 * Links a classification code to a ledger account code within a ledger scheme; the C# names differ
 * from the JSON names GLAccountCode and GLSchemeCode.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class LedgerAccountClassificationMapping
  {
    [JsonPropertyName("ClassificationCode")]
    public string ClassificationCode { get; set; }

    [JsonPropertyName("GLAccountCode")]
    public string LedgerAccountCode { get; set; }

    [JsonPropertyName("GLSchemeCode")]
    public string LedgerSchemeCode { get; set; }

    public override string ToString() => LedgerAccountCode + " (ClassificationCode: " + ClassificationCode + ", Scheme: " + LedgerSchemeCode + ")";
  }
}
