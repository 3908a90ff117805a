/*
 * Data model for a trial balance. Each ledger account carries its code, RGS code, description and
 * debit, credit and balance amounts, and TrialBalance holds the list in the shape XmlSerializer
 * writes.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace BRANODEX.Connect
{
    public class LedgerAccountBalance
    {
        public string Code { get; set; }
        public string RgsCode { get; set; }
        public string Description { get; set; }
        public decimal Debit { get; set; }
        public decimal Credit { get; set; }
        public decimal Balance { get; set; }

        public override string ToString()
        {
            // "#0.00" gives two decimals and at least one integer digit, so 0.5 prints as "0.50".
            // The decimal separator follows the current culture.
            return $"{Code} - {Description} (Debit: {Debit:#0.00}, Credit: {Credit:#0.00}, Balance: {Balance:#0.00}, RgsCode: {RgsCode})";
        }
    }

    public class TrialBalance
    {
        /// <summary>
        /// Each item becomes a repeated LedgerAccountBalance element directly under the root, with
        /// no wrapping list element.
        /// </summary>
        [XmlElement(nameof(LedgerAccountBalance))]
        public List<LedgerAccountBalance> LedgerAccountBalances { get; set; } = new List<LedgerAccountBalance>();
    }
}
