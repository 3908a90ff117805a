using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml;
using BRANODEX.Connect.Yuki.Services.Accounting;
using BRANODEX.Connect.Yuki.Services.AccountingInfo;

namespace BRANODEX.Connect.Yuki.Services
{
    /// <summary>
    /// Yuki client for one signed-in session: the session id comes from authenticating the access key.
    /// </summary>
    internal class Client : IClient
    {
        private const string RgsVersion = "3.5";

        public Client(AccountingSoapClient accounting, AccountingInfoSoapClient accountingInfo, string sessionId)
        {
            Accounting = accounting ?? throw new ArgumentNullException(nameof(accounting));
            AccountingInfo = accountingInfo ?? throw new ArgumentNullException(nameof(accountingInfo));
            if (string.IsNullOrEmpty(sessionId)) throw new ArgumentNullException(nameof(sessionId));
            SessionId = sessionId;
        }

        private AccountingSoapClient Accounting { get; }
        private AccountingInfoSoapClient AccountingInfo { get; }
        private string SessionId { get; }

        public Administrations GetAdministrations()
        {
            var result = new Administrations();
            foreach (var element in Elements(Accounting.Administrations(SessionId), "Administration"))
            {
                result.Add(new Administration { Id = element.GetAttribute("ID"), Name = Text(element, "Name") });
            }
            return result;
        }

        public GLAccountBalance GetAccountBalance(string administrationId, DateTime transactionDate)
        {
            var result = new GLAccountBalance();
            foreach (var element in Elements(Accounting.GLAccountBalance(SessionId, administrationId, transactionDate), "GLAccount"))
            {
                var amount = Text(element, "Amount");
                result.GLAccounts.Add(new GLAccount
                {
                    Code = element.GetAttribute("code"),
                    Description = Text(element, "Description"),
                    Amount = string.IsNullOrEmpty(amount) ? decimal.Zero : decimal.Parse(amount, NumberStyles.Number, CultureInfo.InvariantCulture)
                });
            }
            return result;
        }

        public IEnumerable<RgsMapping> GetRgsMappings(string administrationId)
        {
            return (AccountingInfo.GetRGSScheme(SessionId, administrationId, RgsVersion) ?? new RGSEntry[0])
                .Where(entry => !string.IsNullOrEmpty(entry.RgsReferenceCode))
                .Select(entry => new RgsMapping { Code = entry.YukiCode, RgsCode = entry.RgsReferenceCode });
        }

        /// <summary>
        /// The elements of the given local name anywhere in the answer, whatever namespace the answer uses.
        /// </summary>
        private static IEnumerable<XmlElement> Elements(XmlNode node, string localName)
        {
            return node == null ? Enumerable.Empty<XmlElement>() : node.SelectNodes($"descendant-or-self::*[local-name()='{localName}']").Cast<XmlElement>();
        }

        private static string Text(XmlElement element, string localName)
        {
            return element.ChildNodes.OfType<XmlElement>().FirstOrDefault(child => child.LocalName == localName)?.InnerText;
        }
    }
}
