using System;
using System.CodeDom.Compiler;
using System.ServiceModel;
using System.Xml;
using System.Xml.Serialization;

namespace BRANODEX.Connect.Yuki.Services.Accounting
{
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [ServiceContractAttribute(Namespace="http://www.theyukicompany.com/", ConfigurationName="Services.Accounting.AccountingSoap")]
    public interface AccountingSoap
    {
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountBalance", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountBalance(string sessionID, string administrationID, System.DateTime transactionDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountBalanceFiscal", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountBalanceFiscal(string sessionID, string administrationID, System.DateTime transactionDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountBalanceYearEnd", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountBalanceYearEnd(string sessionID, string administrationID, System.DateTime transactionDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountTransactions", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountTransactions(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountTransactionsAndContact", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountTransactionsAndContact(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GLAccountTransactionsFiscal", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GLAccountTransactionsFiscal(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/NetRevenue", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        decimal NetRevenue(string sessionID, string administrationID, System.DateTime StartDate, System.DateTime EndDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/NetRevenueFiscal", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        decimal NetRevenueFiscal(string sessionID, string administrationID, System.DateTime StartDate, System.DateTime EndDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/OutstandingCreditorItems", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode OutstandingCreditorItems(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/OutstandingCreditorItemsByDate", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode OutstandingCreditorItemsByDate(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder, System.DateTime startDate, System.DateTime endDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/OutstandingDebtorItems", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode OutstandingDebtorItems(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/OutstandingDebtorItemsByDate", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode OutstandingDebtorItemsByDate(string sessionID, string administrationID, bool includeBankTransactions, OutstandingItemsSortOrder sortOrder, System.DateTime startDate, System.DateTime endDate);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/CheckOutstandingItem", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode CheckOutstandingItem(string sessionID, string Reference);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/CheckOutstandingItemAdmin", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode CheckOutstandingItemAdmin(string sessionID, string administrationID, string Reference);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/ProcessJournal", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string ProcessJournal(string sessionID, string administrationID, System.Xml.XmlNode xmlDoc);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/Authenticate", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string Authenticate(string accessKey);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/AuthenticateClient", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string AuthenticateClient(string clientID, string clientSecret, string accessKey);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/AuthenticateByUserName", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string AuthenticateByUserName(string userName, string password);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/Domains", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode Domains(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/Companies", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode Companies(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/AdministrationID", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string AdministrationID(string sessionID, string administrationName);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/Administrations", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode Administrations(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetCurrentDomain", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode GetCurrentDomain(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/SetCurrentDomain", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        void SetCurrentDomain(string sessionID, string domainID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/Language", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        string Language(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/SupportedLanguages", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.Xml.XmlNode SupportedLanguages(string sessionID);

        [OperationContractAttribute(Action="http://www.theyukicompany.com/SetLanguage", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        void SetLanguage(string sessionID, string language);
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.theyukicompany.com/")]
    public enum OutstandingItemsSortOrder
    {
        
        /// <remarks/>
        ContactAsc,
        
        /// <remarks/>
        ContactDesc,
        
        /// <remarks/>
        AmountAsc,
        
        /// <remarks/>
        AmountDesc,
        
        /// <remarks/>
        DateAsc,
        
        /// <remarks/>
        DateDesc,
    }
}
