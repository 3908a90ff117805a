using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using BRANODEX.Connect.IMuisOnline.Service;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// A signed-in session on one iMUIS Online environment. Owns the SOAP client: disposing it logs out and
    /// closes the channel.
    /// </summary>
    public class Session : IDisposable
    {
        // The ledger balances table and its fields, as the selection of GetStamtabelRecords names them.
        private const string BalanceTable = "GRBSALDI";
        private const string AccountField = "REKNR";
        private const string DescriptionField = "OMSCHR";
        private const string YearField = "BOEKJR";
        private const string PeriodField = "PN";
        private const string DebitField = "DEBET";
        private const string CreditField = "CREDIT";

        private bool _disposed;

        public Session(ws1_xmlSoapClient client, string partnerKey, string environmentCode, string sessionId)
        {
            Client = client ?? throw new ArgumentNullException(nameof(client));
            if (string.IsNullOrEmpty(partnerKey)) throw new ArgumentNullException(nameof(partnerKey));
            if (string.IsNullOrEmpty(environmentCode)) throw new ArgumentNullException(nameof(environmentCode));
            if (string.IsNullOrEmpty(sessionId)) throw new ArgumentNullException(nameof(sessionId));
            PartnerKey = partnerKey;
            EnvironmentCode = environmentCode;
            SessionId = sessionId;
        }

        private ws1_xmlSoapClient Client { get; }
        public string PartnerKey { get; }
        public string EnvironmentCode { get; }
        public string SessionId { get; }

        /// <summary>
        /// The balance per ledger account of the book year up to and including the period: the rows of all
        /// periods are added up per account; a positive balance is debit, a negative one credit. Accounts that
        /// end at zero are left out.
        /// </summary>
        public TrialBalance GetTrialBalance(int year, int period)
        {
            var selection = new XElement("NewDataSet",
                new XElement("Table1",
                    new XElement("TABLE", BalanceTable),
                    new XElement("SELECTFIELDS", string.Join(",", AccountField, DescriptionField, PeriodField, DebitField, CreditField)),
                    new XElement("WHEREFIELDS", YearField + "," + PeriodField),
                    new XElement("WHEREOPERATORS", "=,<="),
                    new XElement("WHEREVALUES", year.ToString(CultureInfo.InvariantCulture) + "," + period.ToString(CultureInfo.InvariantCulture)),
                    new XElement("ORDERBY", AccountField)));

            var trialBalance = new TrialBalance();
            foreach (var account in GetRecords(selection.ToString(SaveOptions.DisableFormatting)).GroupBy(r => Field(r, AccountField)))
            {
                var balance = account.Sum(r => Amount(r, DebitField) - Amount(r, CreditField));
                if (balance == 0)
                {
                    continue;
                }
                trialBalance.LedgerAccountBalances.Add(new LedgerAccountBalance
                {
                    Code = account.Key,
                    Description = Field(account.First(), DescriptionField),
                    Debit = balance > 0 ? balance : 0,
                    Credit = balance < 0 ? -balance : 0,
                    Balance = balance
                });
            }
            return trialBalance;
        }

        private IEnumerable<XElement> GetRecords(string selection)
        {
            string records = null;
            string error = null;
            if (!Client.GetStamtabelRecords(PartnerKey, EnvironmentCode, SessionId, selection, ref records, ref error))
            {
                throw new ServiceClientException(error);
            }
            return string.IsNullOrEmpty(records) ? Enumerable.Empty<XElement>() : XElement.Parse(records).Elements().ToList();
        }

        private static string Field(XElement record, string name) => (string)record.Element(name) ?? string.Empty;

        private static decimal Amount(XElement record, string name)
        {
            var value = Field(record, name);
            return string.IsNullOrEmpty(value) ? 0 : decimal.Parse(value, NumberStyles.Number, CultureInfo.InvariantCulture);
        }

        public void Dispose()
        {
            if (_disposed)
            {
                return;
            }
            string error = null;
            Client.Logout(PartnerKey, EnvironmentCode, SessionId, ref error);
            ((IDisposable)Client).Dispose();
            _disposed = true;
        }
    }
}
