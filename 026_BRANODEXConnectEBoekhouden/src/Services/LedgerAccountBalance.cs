/*
 * Base for a ledger account's balance over a date range, holding the client, session and account
 * needed to query the service. Subclasses decide how the balance is fetched and how its sign is
 * split into debit and credit.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public abstract class LedgerAccountBalance
  {
    protected LedgerAccountBalance(soapAppSoapClient client, Session session, LedgerAccount ledgerAccount, DateTime startDate, DateTime endDate)
    {
      Client = client ?? throw new ArgumentNullException("client");
      Session = session ?? throw new ArgumentNullException("session");
      LedgerAccount = ledgerAccount ?? throw new ArgumentNullException("ledgerAccount");
      StartDate = startDate;
      EndDate = endDate;
    }

    protected soapAppSoapClient Client { get; }
    protected Session Session { get; }
    public LedgerAccount LedgerAccount { get; }
    protected DateTime StartDate { get; }
    protected DateTime EndDate { get; }

    public abstract decimal GetBalance();

    public abstract decimal GetDebit();
    public abstract decimal GetCredit();

    public override string ToString()
    {
      // Calls all three getters; in both subclasses here the first call triggers the service
      // request and the other two reuse the cached value.
      return string.Format("{0} - {1}: {2} (Debit: {3}, Credit: {4})", LedgerAccount.Code, LedgerAccount.Description,
        GetBalance(), GetDebit(), GetCredit());
    }
  }
}
