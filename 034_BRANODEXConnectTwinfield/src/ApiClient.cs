/*
 * Queries an accounting web service through a SOAP client that posts XML strings, listing offices
 * as companies and totalling ledger account balances. Each call builds a header with the access
 * token given to the constructor, sends an XML request and parses the XML reply with XmlDocument.
 * A balance query runs twice, once over periods 0 to the requested period and once over period 55
 * alone, and the two maps are merged by account code. The SOAP client is held for the object's
 * lifetime and disposed with it.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml;

namespace BRANODEX.Connect.Twinfield
{
    public class ApiClient : IDisposable
    {
        /// <summary>
        /// Set by the first Dispose call, so later calls do nothing.
        /// </summary>
        private bool _disposed;

        public ApiClient(ProcessXmlService.ProcessXmlSoapClient client, string accessToken)
        {
            Client = client ?? throw new ArgumentNullException(nameof(client));
            // An empty token is rejected like a null one, with ArgumentNullException.
            if (string.IsNullOrEmpty(accessToken))
            {
                throw new ArgumentNullException(nameof(accessToken));
            }
            AccessToken = accessToken;
        }

        private ProcessXmlService.ProcessXmlSoapClient Client { get; }

        private string AccessToken { get; }

        public IEnumerable<Company> GetCompanies()
        {
            var header = new ProcessXmlService.Header
            {
                AccessToken = AccessToken
            };
            const string request = "<list><type>offices</type></list>";
            var response = Client.ProcessXmlString(header, request);

            var companies = new List<Company>();
            var doc = new XmlDocument();
            doc.LoadXml(response);
            if (doc.DocumentElement != null)
            {
                // Each child element of the reply's root is one office: its text is the code and
                // its name attribute is the name.
                foreach (XmlElement childNode in doc.DocumentElement.ChildNodes)
                {
                    var code = childNode.InnerText;
                    var name = childNode.Attributes["name"].Value;
                    var company = new Company { Code = code, Name = name };
                    companies.Add(company);
                }
            }
            return companies;
        }

        public IEnumerable<AccountBalance> GetLedgerAccountBalances(string companyCode, int year, int period, Regime regime = Regime.Generic)
        {
            if (string.IsNullOrEmpty(companyCode))
            {
                throw new ArgumentNullException(nameof(companyCode));
            }

            // For period 3 the two requests ask for Y/00 to Y/03 and then Y/55 to Y/55, and the
            // second result is folded into the first.
            var balances = GetAccountBalances(companyCode, year, 0, period, regime);
            foreach (var balance in GetAccountBalances(companyCode, year, 55, 55, regime))
            {
                // A code found in both queries gets the second amount added to its first entry,
                // while a code found only in the second gets a new entry with that description.
                balances[balance.Key] = balances.ContainsKey(balance.Key) ? balances[balance.Key].Add(balance.Value.Balance) : new AccountBalance(balance.Key, balance.Value.Description, balance.Value.Balance);
            }

            // Amounts that cancel across the two queries, such as 100 in period 2 and -100 in
            // period 55, sum to zero and are dropped here.
            return balances.Where(b => b.Value.Balance != decimal.Zero).Select(b => b.Value);
        }

        private IDictionary<string, AccountBalance> GetAccountBalances(string companyCode, int year, int startPeriod, int endPeriod, Regime regime)
        {
            var header = new ProcessXmlService.Header
            {
                AccessToken = AccessToken,
                CompanyCode = companyCode
            };
            // Periods are padded to two digits, so year Y with period 3 becomes Y/03, the regime
            // is inserted by string.Format, and only transactions with normal status are
            // requested.
            var request = string.Format(
                "<columns code=\"050_1\">" +
                    "<column><field>fin.trs.line.dim1</field><label>Code</label><visible>true</visible><ask>false</ask><operator>none</operator></column>" +
                    "<column><field>fin.trs.line.dim1name</field><label>Description</label><visible>true</visible><ask>false</ask><operator>none</operator></column>" +
                    "<column><field>fin.trs.line.basevaluesigned</field><label>Balance</label><visible>true</visible><ask>false</ask><operator>none</operator></column>" +
                    "<column><field>fin.trs.head.yearperiod</field><visible>false</visible><ask>true</ask><operator>between</operator><from>{0}/{1:D2}</from><to>{2}/{3:D2}</to></column>" +
                    "<column><field>fin.trs.head.status</field><visible>false</visible><ask>true</ask><operator>equal</operator><from>normal</from></column>" +
                    "<column><field>fin.trs.head.balanceregimeprompt</field><visible>false</visible><ask>true</ask><operator>equal</operator><from>{4}</from></column>" +
                "</columns>",
                year, startPeriod, year, endPeriod, regime);
            var response = Client.ProcessXmlString(header, request);

            var accountBalances = new Dictionary<string, AccountBalance>();
            var doc = new XmlDocument();
            doc.LoadXml(response);
            if (doc.DocumentElement != null)
            {
                // A root whose msgtype is error, in any letter case, becomes an ApiClientException
                // carrying the root's msg attribute.
                if (string.Equals(doc.DocumentElement.GetAttribute("msgtype"), "error", StringComparison.InvariantCultureIgnoreCase))
                {
                    throw new ApiClientException(doc.DocumentElement.GetAttribute("msg"));
                }

                var rows = doc.GetElementsByTagName("tr");
                foreach (XmlElement row in rows)
                {
                    string code = null;
                    string description = null;
                    // Cells are matched by their field attribute, so column order in the reply
                    // does not matter, and a row without a balance cell keeps zero.
                    var balance = default(decimal);
                    var cells = row.GetElementsByTagName("td");
                    foreach (XmlElement cell in cells)
                    {
                        switch (cell.Attributes["field"].Value)
                        {
                            case "fin.trs.line.dim1":
                                code = cell.InnerText;
                                break;
                            case "fin.trs.line.dim1name":
                                description = cell.InnerText;
                                break;
                            case "fin.trs.line.basevaluesigned":
                                // Invariant culture keeps the decimal point fixed whatever the
                                // machine's locale.
                                balance = decimal.Parse(cell.InnerText, CultureInfo.InvariantCulture);
                                break;
                            default:
                                break;
                        }
                    }

                    // Rows with no code or a zero amount are skipped, and repeated codes are
                    // summed, with the constructor given the first row's description.
                    if (!string.IsNullOrEmpty(code) && balance != decimal.Zero)
                    {
                        accountBalances[code] = accountBalances.ContainsKey(code) ? accountBalances[code].Add(balance) : new AccountBalance(code, description, balance);
                    }
                }
            }

            return accountBalances;
        }

        /// <summary>
        /// The finalizer passes false, so it only marks the object disposed and leaves the SOAP
        /// client alone.
        /// </summary>
        ~ApiClient()
        {
            Dispose(false);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }
            if (disposing)
            {
                ((IDisposable)Client)?.Dispose();
            }
            _disposed = true;
        }
    }
}
