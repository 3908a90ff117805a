using System.ServiceModel;

namespace BRANODEX.Connect.Yuki.Services.Accounting
{
    /// <summary>
    /// Client of the Yuki Accounting web service; every operation passes straight to the channel.
    /// </summary>
    public class AccountingSoapClient : ClientBase<AccountingSoap>, AccountingSoap
    {
        public AccountingSoapClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        public System.Xml.XmlNode GLAccountBalance(string sessionID, string administrationID, System.DateTime transactionDate)
        {
            return Channel.GLAccountBalance(sessionID, administrationID, transactionDate);
        }

        public System.Xml.XmlNode GLAccountBalanceFiscal(string sessionID, string administrationID, System.DateTime transactionDate)
        {
            return Channel.GLAccountBalanceFiscal(sessionID, administrationID, transactionDate);
        }

        public System.Xml.XmlNode GLAccountBalanceYearEnd(string sessionID, string administrationID, System.DateTime transactionDate)
        {
            return Channel.GLAccountBalanceYearEnd(sessionID, administrationID, transactionDate);
        }

        public System.Xml.XmlNode GLAccountTransactions(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate)
        {
            return Channel.GLAccountTransactions(sessionID, administrationID, GLAccountCode, StartDate, EndDate);
        }

        public System.Xml.XmlNode GLAccountTransactionsAndContact(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate)
        {
            return Channel.GLAccountTransactionsAndContact(sessionID, administrationID, GLAccountCode, StartDate, EndDate);
        }

        public System.Xml.XmlNode GLAccountTransactionsFiscal(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate)
        {
            return Channel.GLAccountTransactionsFiscal(sessionID, administrationID, GLAccountCode, StartDate, EndDate);
        }

        public decimal NetRevenue(string sessionID, string administrationID, System.DateTime StartDate, System.DateTime EndDate)
        {
            return Channel.NetRevenue(sessionID, administrationID, StartDate, EndDate);
        }

        public decimal NetRevenueFiscal(string sessionID, string administrationID, System.DateTime StartDate, System.DateTime EndDate)
        {
            return Channel.NetRevenueFiscal(sessionID, administrationID, StartDate, EndDate);
        }

        public System.Xml.XmlNode OutstandingCreditorItems(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder)
        {
            return Channel.OutstandingCreditorItems(sessionID, administrationID, includeBankTransactions, sortOrder);
        }

        public System.Xml.XmlNode OutstandingCreditorItemsByDate(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder, System.DateTime startDate, System.DateTime endDate)
        {
            return Channel.OutstandingCreditorItemsByDate(sessionID, administrationID, includeBankTransactions, sortOrder, startDate, endDate);
        }

        public System.Xml.XmlNode OutstandingDebtorItems(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder)
        {
            return Channel.OutstandingDebtorItems(sessionID, administrationID, includeBankTransactions, sortOrder);
        }

        public System.Xml.XmlNode OutstandingDebtorItemsByDate(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder, System.DateTime startDate, System.DateTime endDate)
        {
            return Channel.OutstandingDebtorItemsByDate(sessionID, administrationID, includeBankTransactions, sortOrder, startDate, endDate);
        }

        public System.Xml.XmlNode CheckOutstandingItem(string sessionID, string Reference)
        {
            return Channel.CheckOutstandingItem(sessionID, Reference);
        }

        public System.Xml.XmlNode CheckOutstandingItemAdmin(string sessionID, string administrationID, string Reference)
        {
            return Channel.CheckOutstandingItemAdmin(sessionID, administrationID, Reference);
        }

        public string ProcessJournal(string sessionID, string administrationID, System.Xml.XmlNode xmlDoc)
        {
            return Channel.ProcessJournal(sessionID, administrationID, xmlDoc);
        }

        public string Authenticate(string accessKey)
        {
            return Channel.Authenticate(accessKey);
        }

        public string AuthenticateClient(string clientID, string clientSecret, string accessKey)
        {
            return Channel.AuthenticateClient(clientID, clientSecret, accessKey);
        }

        public string AuthenticateByUserName(string userName, string password)
        {
            return Channel.AuthenticateByUserName(userName, password);
        }

        public System.Xml.XmlNode Domains(string sessionID)
        {
            return Channel.Domains(sessionID);
        }

        public System.Xml.XmlNode Companies(string sessionID)
        {
            return Channel.Companies(sessionID);
        }

        public string AdministrationID(string sessionID, string administrationName)
        {
            return Channel.AdministrationID(sessionID, administrationName);
        }

        public System.Xml.XmlNode Administrations(string sessionID)
        {
            return Channel.Administrations(sessionID);
        }

        public System.Xml.XmlNode GetCurrentDomain(string sessionID)
        {
            return Channel.GetCurrentDomain(sessionID);
        }

        public void SetCurrentDomain(string sessionID, string domainID)
        {
            Channel.SetCurrentDomain(sessionID, domainID);
        }

        public string Language(string sessionID)
        {
            return Channel.Language(sessionID);
        }

        public System.Xml.XmlNode SupportedLanguages(string sessionID)
        {
            return Channel.SupportedLanguages(sessionID);
        }

        public void SetLanguage(string sessionID, string language)
        {
            Channel.SetLanguage(sessionID, language);
        }

    }
}
