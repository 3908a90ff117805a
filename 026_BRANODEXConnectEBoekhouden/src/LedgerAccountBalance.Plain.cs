/*
 * Plain data holder for one ledger account's code, description and separate debit and credit
 * amounts.
 */
using BRANODEX.Connect.EBoekhouden.Services;

namespace BRANODEX.Connect.EBoekhouden
{
  public class LedgerAccountBalance
  {
    public string Code { get; set; }
    public string Description { get; set; }
    public decimal Debit { get; set; }
    public decimal Credit { get; set; }
  }
}
