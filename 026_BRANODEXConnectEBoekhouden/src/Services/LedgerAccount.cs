/*
 * Ledger account read from the service, holding the client and session it came from so it can
 * create balance objects for a date range. Accounts whose category is "VW" in any letter case
 * count as profit and loss and get a period balance; all others get a cumulative balance.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class LedgerAccount
  {
    public LedgerAccount(soapAppSoapClient client, Session session, long id, string code, string description, string category, string group)
    {
      Client = client ?? throw new ArgumentNullException("client");
      Session = session ?? throw new ArgumentNullException("session");
      Id = id;
      Code = code;
      Description = description;
      Category = category;
      Group = group;
    }

    private soapAppSoapClient Client { get; }
    private Session Session { get; }

    public bool IsProfitLossAccount
    {
      get { return string.Equals(Category, "VW", StringComparison.InvariantCultureIgnoreCase); }
    }

    public long Id { get; }
    public string Code { get; }
    public string Description { get; }
    public string Category { get; }
    public string Group { get; }

    public LedgerAccountBalance GetBalance(DateTime startDate, DateTime endDate)
    {
      // Only builds the balance object; the service is not queried until its balance, debit or
      // credit is first read.
      return IsProfitLossAccount ? new ProfitLossLedgerAccountBalance(Client, Session, this, startDate, endDate) : 
        new BalanceLedgerAccountBalance(Client, Session, this, startDate, endDate);
    }

    public override string ToString()
    {
      return this.Code + " - " + this.Description;
    }
  }
}
