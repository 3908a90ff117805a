using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;
using System.Xml;

namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    [DebuggerStepThrough()]
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    public class AccountingInfoSoapClient : ClientBase<AccountingInfoSoap>, AccountingInfoSoap
    {
        public AccountingInfoSoapClient()
        {
        }

        public AccountingInfoSoapClient(string endpointConfigurationName) :
            base(endpointConfigurationName)
        {
        }

        public AccountingInfoSoapClient(string endpointConfigurationName, string remoteAddress) :
            base(endpointConfigurationName, remoteAddress)
        {
        }

        public AccountingInfoSoapClient(string endpointConfigurationName, EndpointAddress remoteAddress) :
            base(endpointConfigurationName, remoteAddress)
        {
        }

        public AccountingInfoSoapClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress) :
            base(binding, remoteAddress)
        {
        }

        public GlAccount[] GetGLAccountScheme(string sessionID, string administrationID)
        {
            return Channel.GetGLAccountScheme(sessionID, administrationID);
        }

        public RGSEntry[] GetRGSScheme(string sessionID, string administrationID, string rgsVersion)
        {
            return Channel.GetRGSScheme(sessionID, administrationID, rgsVersion);
        }

        public AdministrationPeriod GetPeriodDateTable(string sessionID, string administrationID, int yearID)
        {
            return Channel.GetPeriodDateTable(sessionID, administrationID, yearID);
        }

        public DateTime GetFinancialYearModifiedDate(string sessionID, string administrationID, int yearID)
        {
            return Channel.GetFinancialYearModifiedDate(sessionID, administrationID, yearID);
        }

        public AccountStartBalance[] GetStartBalanceByGlAccount(string sessionID, string administrationID, int bookyear,
            int financialMode)
        {
            return Channel.GetStartBalanceByGlAccount(sessionID, administrationID, bookyear, financialMode);
        }

        public TransactionInfo[] GetTransactionDetails(string sessionID, string administrationID,
            string GLAccountCode, DateTime StartDate, DateTime EndDate, int financialMode)
        {
            return Channel.GetTransactionDetails(sessionID, administrationID, GLAccountCode, StartDate, EndDate,
                financialMode);
        }

        public TransactionDocument GetTransactionDocument(string sessionID, string administrationID, string transactionID)
        {
            return Channel.GetTransactionDocument(sessionID, administrationID, transactionID);
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetTransactionsResponse AccountingInfoSoap.GetTransactions(GetTransactionsRequest request)
        {
            return Channel.GetTransactions(request);
        }

        public Transaction[] GetTransactions(string sessionID, string administrationID, string glAccountCode,
            DateTime startDate, DateTime endDate, int financialMode, string dataGroups, int numberOfRecords,
            int startRecord, TransactionSearch[] searchValues)
        {
            GetTransactionsRequest inValue = new GetTransactionsRequest();
            inValue.sessionID = sessionID;
            inValue.administrationID = administrationID;
            inValue.glAccountCode = glAccountCode;
            inValue.startDate = startDate;
            inValue.endDate = endDate;
            inValue.financialMode = financialMode;
            inValue.dataGroups = dataGroups;
            inValue.numberOfRecords = numberOfRecords;
            inValue.startRecord = startRecord;
            inValue.searchValues = searchValues;
            return ((AccountingInfoSoap)(this)).GetTransactions(inValue).GetTransactionsResult;
        }

        public ProjectBalance[] GetProjectBalance(string sessionID, string administrationID, string GLAccountCode,
            string projectCode, DateTime StartDate, DateTime EndDate)
        {
            return Channel.GetProjectBalance(sessionID, administrationID, GLAccountCode, projectCode, StartDate, EndDate);
        }

        public Project[] GetProjects(string sessionID, string administrationID, ProjectSearchOption searchOption, string searchValue)
        {
            return Channel.GetProjects(sessionID, administrationID, searchOption, searchValue);
        }

        public Project[] GetProjectsAndID(string sessionID, string administrationID, ProjectSearchOption searchOption, string searchValue)
        {
            return Channel.GetProjectsAndID(sessionID, administrationID, searchOption, searchValue);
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

        public XmlNode Domains(string sessionID)
        {
            return Channel.Domains(sessionID);
        }

        public XmlNode Companies(string sessionID)
        {
            return Channel.Companies(sessionID);
        }

        public string AdministrationID(string sessionID, string administrationName)
        {
            return Channel.AdministrationID(sessionID, administrationName);
        }

        public XmlNode Administrations(string sessionID)
        {
            return Channel.Administrations(sessionID);
        }

        public XmlNode GetCurrentDomain(string sessionID)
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

        public XmlNode SupportedLanguages(string sessionID)
        {
            return Channel.SupportedLanguages(sessionID);
        }

        public void SetLanguage(string sessionID, string language)
        {
            Channel.SetLanguage(sessionID, language);
        }
    }
}
