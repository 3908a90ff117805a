/*
 * Holds one row of the SnelStart column balance report, mapped from the report's JSON field names;
 * ApiClient folds each row into a LedgerAccountBalance.
 */
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class ColumnBalance
    {
        [JsonPropertyName("grootboekIdentifier")]
        public EntityReference LedgerAccount { get; set; }

        /// <summary>
        /// The account number arrives as an integer, which lets ApiClient sort rows numerically
        /// before converting it to text.
        /// </summary>
        [JsonPropertyName("grootboekNummer")]
        public int Code { get; set; }

        [JsonPropertyName("grootboekOmschrijving")]
        public string Description { get; set; }

        /// <summary>
        /// Profit-and-loss and balance amounts are kept apart here and summed per side when the
        /// trial balance is built.
        /// </summary>
        [JsonPropertyName("verliesEnWinstDebet")]
        public decimal ProfitLossDebit { get; set; }

        [JsonPropertyName("verliesEnWinstCredit")]
        public decimal ProfitLossCredit { get; set; }

        [JsonPropertyName("balansDebet")]
        public decimal BalanceDebit { get; set; }

        [JsonPropertyName("balansCredit")]
        public decimal BalanceCredit { get; set; }

        /// <summary>
        /// Lists every RGS version linked to the account; GetHighestVersionRgsCode picks one of
        /// them.
        /// </summary>
        [JsonPropertyName("rgsCode")]
        public RgsCode[] RgsCodes { get; set; }

        public override string ToString() => $"[{Code}] {Description} (ProfitLossDebit: {ProfitLossDebit:0.00}, ProfitLossCredit: {ProfitLossCredit:0.00}, BalanceDebit: {BalanceDebit:0.00}, BalanceCredit: {BalanceCredit:0.00}, RgsCodes: {RgsCodes.Length})";
    }
}
