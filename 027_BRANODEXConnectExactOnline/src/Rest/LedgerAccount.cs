/*
 * Holds one ledger account as read from the service's JSON, each property bound to a fixed JSON
 * name; ToString joins all six values into one line for display or logging.
 */
using System;
using System.Text.Json.Serialization;

namespace BRANODEX.Connect.ExactOnline.Rest
{
  public class LedgerAccount
  {
    [JsonPropertyName("ID")]
    public Guid Id { get; set; }

    [JsonPropertyName("Code")]
    public string Code { get; set; }

    [JsonPropertyName("Description")]
    public string Description { get; set; }

    [JsonPropertyName("BalanceType")]
    public string BalanceType { get; set; }

    [JsonPropertyName("BalanceSide")]
    public string BalanceSide { get; set; }

    [JsonPropertyName("Type")]
    public int Type { get; set; }

    /// <summary>
    /// For Code 8000 and Description Sales the text starts with "8000 - Sales (Id: ".
    /// </summary>
    public override string ToString()
      => $"{Code} - {Description} (Id: {Id}, BalanceType: {BalanceType}, BalanceSide: {BalanceSide}, Type: {Type})";
  }
}
