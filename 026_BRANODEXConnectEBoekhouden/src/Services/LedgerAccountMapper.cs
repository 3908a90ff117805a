/*
 * Maps service ledger accounts (cGrootboekrekening) to LedgerAccount objects bound to a client and
 * session. ID, Code, Omschrijving, Categorie and Groep become Id, Code, Description, Category and
 * Group.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  internal static class LedgerAccountMapper
  {
    public static LedgerAccount Map(this cGrootboekrekening ledgerAccount,soapAppSoapClient client, Session session)
    {
      if (ledgerAccount == null) throw new ArgumentNullException("ledgerAccount");
      if (client == null) throw new ArgumentNullException("client");
      if (session == null) throw new ArgumentNullException("session");

      return new LedgerAccount(client, session, ledgerAccount.ID, ledgerAccount.Code, ledgerAccount.Omschrijving, ledgerAccount.Categorie, ledgerAccount.Groep);
    }

    public static ReadOnlyCollection<LedgerAccount> Map(this ArrayOfCGrootboekrekening ledgerAccounts, soapAppSoapClient client, Session session)
    {
      if (ledgerAccounts == null) throw new ArgumentNullException("ledgerAccounts");
      if (session == null) throw new ArgumentNullException("session");

      // Each element goes through the single-item Map, which throws on a null client or a null
      // element; the list is materialised first, so reading the read-only result does not run the
      // mapping again.
      return ledgerAccounts.Select(a=>a.Map(client, session)).ToList().AsReadOnly();

    }
  }
}
