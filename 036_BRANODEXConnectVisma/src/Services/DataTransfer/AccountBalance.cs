/*
 * Per-account balance read from JSON, with properties bound to same-named fields; the mapper turns
 * each instance into a ledger line and uses the sign of Balance to choose debit or credit.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System.Text.Json.Serialization;

    public class AccountBalance
    {
        [JsonPropertyName("AccountNumber")]
        public long AccountNumber { get; set; }

        [JsonPropertyName("AccountName")]
        public string AccountName { get; set; }

        [JsonPropertyName("Balance")]
        public decimal Balance { get; set; }

        [JsonPropertyName("AccountType")]
        public int AccountType { get; set; }

        [JsonPropertyName("AccountTypeDescription")]
        public string AccountTypeDescription { get; set; }

        public override string ToString()
        {
            // The #0.00 format keeps at least one integer digit and two decimals, so 0.5 prints as
            // 0.50.
            return $"{GetType().Name}: " +
                $"AccountNumber: {AccountNumber}, " +
                $"AccountName: {AccountName}, " +
                $"Balance: {Balance:#0.00}, " +
                $"AccountType: {AccountType}, " +
                $"AccountTypeDescription: {AccountTypeDescription}";
        }
    }
}
