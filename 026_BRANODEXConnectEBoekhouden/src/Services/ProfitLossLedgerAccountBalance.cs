/*
 * Balance of a profit-and-loss ledger account over the period from StartDate to EndDate, fetched
 * once through GetSaldo and then cached. Its sign is split the opposite way to balance-sheet
 * accounts: a negative balance is reported as debit and a positive one as credit.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class ProfitLossLedgerAccountBalance : LedgerAccountBalance
  {
    private decimal? _balance;

    public ProfitLossLedgerAccountBalance(soapAppSoapClient client, Session session, LedgerAccount ledgerAccount, DateTime startDate, DateTime endDate)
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
                                                    DatumVan = this.StartDate.Date,
                                                    DatumTot = this.EndDate.Date
                                                  };

        var result = Client.GetSaldo(Session.SessionId, Session.SecurityCode2, saldoFilter);
        
        result.ErrorMsg.ThrowOnError();

        // Rounded to two places with banker's rounding; an error throws before caching, so the
        // next call tries again.
        _balance = Math.Round(Convert.ToDecimal(result.Saldo), 2);
      }

      return _balance.Value;
    }

    public override decimal GetDebit()
    {
      var balance = GetBalance();

      // Example: a balance of -80.00 gives debit 80.00 and credit 0.
      return balance < 0 ? Math.Abs(balance) : 0;
    }

    public override decimal GetCredit()
    {
      var balance = GetBalance();

      return balance > 0 ? balance : 0;
    }
  }
}
