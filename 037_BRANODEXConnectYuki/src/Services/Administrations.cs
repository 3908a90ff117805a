using System.Collections.Generic;

namespace BRANODEX.Connect.Yuki.Services
{
    /// <summary>
    /// An administration the access key opens.
    /// </summary>
    public class Administration
    {
        public string Id { get; set; }

        public string Name { get; set; }

        public override string ToString() => Name;
    }

    /// <summary>
    /// The administrations the access key opens.
    /// </summary>
    public class Administrations : List<Administration>
    {
    }

    /// <summary>
    /// The balance of one ledger account on a date; Amount is debit minus credit.
    /// </summary>
    public class GLAccount
    {
        public string Code { get; set; }

        public string Description { get; set; }

        public decimal Amount { get; set; }

        public decimal Debit => Amount > decimal.Zero ? Amount : decimal.Zero;

        public decimal Credit => Amount < decimal.Zero ? -Amount : decimal.Zero;
    }

    /// <summary>
    /// The balances of all ledger accounts of an administration on a date.
    /// </summary>
    public class GLAccountBalance
    {
        public List<GLAccount> GLAccounts { get; } = new List<GLAccount>();
    }

    /// <summary>
    /// The RGS code a Yuki ledger account is mapped to.
    /// </summary>
    public class RgsMapping
    {
        public string Code { get; set; }

        public string RgsCode { get; set; }
    }
}
