/*
 * Open session with the bookkeeping service, holding the client, session id and SecurityCode2 that
 * every query sends. It fetches the matching administration and the ledger accounts, and those
 * accounts keep a reference back to this session and its client. Disposing closes the session on
 * the server and disposes the client, so objects obtained from the session should be used before
 * then.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class Session : IDisposable
  {
    private bool _disposed;

    public Session(soapAppSoapClient client, string sessionId, string securityCode2)
    {
      Client = client ?? throw new ArgumentNullException("client");
      if (string.IsNullOrEmpty(sessionId)) throw new ArgumentNullException("sessionId");

      SessionId = sessionId;

      if (string.IsNullOrEmpty(securityCode2)) throw new ArgumentNullException("securityCode2");
      SecurityCode2 = securityCode2;
    }

    private soapAppSoapClient Client { get; }
    public string SessionId { get; }
    public string SecurityCode2 { get; }

    public Administration GetAdministration()
    {
      var result = Client.GetAdministraties(SessionId, SecurityCode2);

      result.ErrorMsg.ThrowOnError();

      // Ids are compared without their surrounding braces and ignoring case, so "{ab12}" matches
      // "AB12"; the result is null when no administration matches.
      return result.Administraties.Select(a => a.Map()).FirstOrDefault(a=>a.Id.Trim(new[]{'{', '}'}).Equals(this.SecurityCode2, StringComparison.InvariantCultureIgnoreCase));
    }

    public ReadOnlyCollection<LedgerAccount> GetLedgerAccounts(string category = null)
    {
      var filter = new cGrootboekrekeningFilter() { Categorie = category };
      var result = Client.GetGrootboekrekeningen(this.SessionId, this.SecurityCode2, filter);
      
      result.ErrorMsg.ThrowOnError();

      return result.Rekeningen.Map(this.Client, this);
    }

    #region Dispose
    public void Dispose()
    {
      Dispose(true);
    }

    protected virtual void Dispose(bool disposing)
    {
      // Guard so that a second Dispose does not close the session again.
      if (_disposed)
        return;

      if (disposing)
      {
        Client.CloseSession(this.SessionId);
        ((IDisposable)Client)?.Dispose();
      }

      _disposed = true;
    }
    #endregion
  }
}
