/*
 * One transaction line as read from JSON, tied to a ledger account by Guid, with its amount,
 * financial year and period, type and status.
 */
using System;
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class TransactionLine
  {
    [JsonPropertyName("GLAccount")]
    public Guid LedgerAccountId { get; set; }

    [JsonPropertyName("AmountDC")]
    public double Amount { get; set; }

    [JsonPropertyName("FinancialYear")]
    public int FinancialYear { get; set; }

    [JsonPropertyName("FinancialPeriod")]
    public int FinancialPeriod { get; set; }

    [JsonPropertyName("Type")]
    public int Type { get; set; }

    [JsonPropertyName("Status")]
    public int Status { get; set; }

    /// <summary>
    /// Amount prints with at least one integer digit and two rounded decimals in the current
    /// culture: 1234.5 gives 1234.50, -0.126 gives -0.13.
    /// </summary>
    public override string ToString() => $"{LedgerAccountId}: {Amount:#0.00} (FinancialYear: {FinancialYear}, "
      + $"FinancialPeriod: {FinancialPeriod}, Type: {Type}, Status: {Status})";
  }
}
