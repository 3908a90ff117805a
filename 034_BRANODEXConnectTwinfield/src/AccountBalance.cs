namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// The signed balance of one ledger account; a positive balance is debit, a negative one credit.
    /// </summary>
    public class AccountBalance
    {
        public AccountBalance(string code, string description, decimal balance)
        {
            Code = code;
            Description = description;
            Balance = balance;
        }

        public string Code { get; }

        public string Description { get; }

        public decimal Balance { get; }

        public decimal Debit => Balance > decimal.Zero ? Balance : decimal.Zero;

        public decimal Credit => Balance < decimal.Zero ? -Balance : decimal.Zero;

        public AccountBalance Add(decimal amount)
        {
            return new AccountBalance(Code, Description, Balance + amount);
        }
    }
}
