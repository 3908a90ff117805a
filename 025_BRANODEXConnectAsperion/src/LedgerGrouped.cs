/*
 * JSON model for one grouped ledger record: book year and period, journal, cost centre, cost unit
 * and ledger account, each id with its description, plus an amount, an Rcsfi object, a
 * balance-or-profit/loss marker and the underlying lines. JsonPropertyName ties each property to
 * its exact JSON key, and the inherited Meta carries "_meta".
 */
using System.Collections.ObjectModel;
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.Asperion
{
    public class LedgerGrouped : Item
    {
        [JsonPropertyName("bookyear")]
        public int BookYear { get; set; }

        [JsonPropertyName("bookperiod")]
        public int BookPeriod { get; set; }

        [JsonPropertyName("journalId")]
        public string JournalId { get; set; }

        [JsonPropertyName("journalDescription")]
        public string JournalDescription { get; set; }

        [JsonPropertyName("costCenterId")]
        public int CostCenterId { get; set; }

        [JsonPropertyName("costCenterDescription")]
        public string CostCenterDescription { get; set; }

        [JsonPropertyName("costUnitId")]
        public int CostUnitId { get; set; }

        [JsonPropertyName("costUnitDescription")]
        public string CostUnitDescription { get; set; }

        [JsonPropertyName("ledgerAccountId")]
        public int LedgerAccountId { get; set; }

        [JsonPropertyName("ledgerAccountDescription")]
        public string LedgerAccountDescription { get; set; }

        [JsonPropertyName("amount")]
        public decimal Amount { get; set; }

        [JsonPropertyName("rcsfi")]
        public Rcsfi Rcsfi { get; set; }

        [JsonPropertyName("balanceOrProfitLoss")]
        public string BalanceOrProfitLoss { get; set; }

        [JsonPropertyName("lines")]
        public Collection<LedgerLineModel> Lines { get; set; }

        /// <summary>
        /// The amount is formatted with "#0.00", so 1234.5 prints as "1234.50" and 0.456 as "0.46";
        /// null descriptions print as empty text.
        /// </summary>
        public override string ToString()
        {
            return $"LedgerGrouped: {LedgerAccountId} - {LedgerAccountDescription} (BookYear: {BookYear}, BookPeriod: {BookPeriod}, Amount: {Amount:#0.00}, BalanceOrProfitLoss: {BalanceOrProfitLoss}, JournalId: {JournalId}, JournalDescription: {JournalDescription}, CostCenterId: {CostCenterId}, CostCenterDescription: {CostCenterDescription}, CostUnitId: {CostUnitId}, CostUnitDescription: {CostUnitDescription})";
        }
    }
}
