/*
 * Balance of a balance-sheet ledger account, cumulative up to the end date, fetched once through
 * GetSaldo and then cached. A positive balance is reported as debit and a negative one as credit;
 * a zero balance gives zero on both sides.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class BalanceLedgerAccountBalance : LedgerAccountBalance
  {
    private decimal? _balance;

    public BalanceLedgerAccountBalance(soapAppSoapClient client, Session session, LedgerAccount ledgerAccount, DateTime startDate, DateTime endDate)
      : base(client, session, ledgerAccount, startDate, endDate)
    {
    }

    public override decimal GetBalance()
    {
      if (!_balance.HasValue)
      {
        var saldoFilter = new cSaldoFilter
                            {
                                                    GbCode = this.LedgerAccount.Code,
                                                    DatumTot = this.EndDate.Date
                                                  };

        var result = Client.GetSaldo(Session.SessionId, Session.SecurityCode2, saldoFilter);
        
        result.ErrorMsg.ThrowOnError();

        // Rounded to two places with banker's rounding, so 12.345 becomes 12.34; a service error
        // throws before anything is cached, so the next call tries again.
        _balance = Math.Round(Convert.ToDecimal(result.Saldo), 2);
      }

      return _balance.Value;
    }

    public override decimal GetDebit()
    {
      var balance = GetBalance();

      // Example: a balance of 150.00 gives debit 150.00 and credit 0.
      return balance > 0 ? balance : 0;
    }

    public override decimal GetCredit()
    {
      var balance = GetBalance();

      return balance < 0 ? Math.Abs(balance) : 0;
    }
  }
}
