/*
 * Flattens a service-layer balance into the plain LedgerAccountBalance data class; the full
 * namespace is needed because both types share the name.
 */
using System;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  internal static class LedgerAccountBalanceMapper
  {
    public static BRANODEX.Connect.EBoekhouden.LedgerAccountBalance Map(this LedgerAccountBalance balance)
    {
      if (balance == null) throw new ArgumentNullException("balance");

      // Debit and Credit come from the getters, so the service is queried here if the balance is
      // not cached yet.
      return new BRANODEX.Connect.EBoekhouden.LedgerAccountBalance()
        {
          Code = balance.LedgerAccount.Code,
          Description = balance.LedgerAccount.Description,
          Debit = balance.GetDebit(),
          Credit = balance.GetCredit()
        };
    }
  }
}
