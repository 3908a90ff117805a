using System;
using System.CodeDom.Compiler;
using System.ServiceModel;
using System.Xml;
using System.Xml.Serialization;

namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [ServiceContract(Namespace="http://www.theyukicompany.com/", ConfigurationName="Services.AccountingInfo.AccountingInfoSoap")]
    public interface AccountingInfoSoap
    {
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetGLAccountScheme", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        GlAccount[] GetGLAccountScheme(string sessionID, string administrationID);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetRGSScheme", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        RGSEntry[] GetRGSScheme(string sessionID, string administrationID, string rgsVersion);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetPeriodDateTable", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        AdministrationPeriod GetPeriodDateTable(string sessionID, string administrationID, int yearID);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetFinancialYearModifiedDate", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        System.DateTime GetFinancialYearModifiedDate(string sessionID, string administrationID, int yearID);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetStartBalanceByGlAccount", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        AccountStartBalance[] GetStartBalanceByGlAccount(string sessionID, string administrationID, int bookyear, int financialMode);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetTransactionDetails", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        TransactionInfo[] GetTransactionDetails(string sessionID, string administrationID, string GLAccountCode, System.DateTime StartDate, System.DateTime EndDate, int financialMode);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetTransactionDocument", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        TransactionDocument GetTransactionDocument(string sessionID, string administrationID, string transactionID);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetTransactions", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        GetTransactionsResponse GetTransactions(GetTransactionsRequest request);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetProjectBalance", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        ProjectBalance[] GetProjectBalance(string sessionID, string administrationID, string GLAccountCode, string projectCode, System.DateTime StartDate, System.DateTime EndDate);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetProjects", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        Project[] GetProjects(string sessionID, string administrationID, ProjectSearchOption searchOption, string searchValue);
        
        [OperationContractAttribute(Action="http://www.theyukicompany.com/GetProjectsAndID", ReplyAction="*")]
        [XmlSerializerFormat(SupportFaults=true)]
        Project[] GetProjectsAndID(string sessionID, string administrationID, ProjectSearchOption searchOption, string searchValue);
        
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
    public enum ProjectSearchOption
    {
        
        /// <remarks/>
        All,
        
        /// <remarks/>
        Company,
        
        /// <remarks/>
        Code,
        
        /// <remarks/>
        Description,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.theyukicompany.com/")]
    public enum TransactionSearchOption
    {
        
        /// <remarks/>
        AmountGreaterThanEqual,
        
        /// <remarks/>
        AmountLessThanEqual,
    }
}
