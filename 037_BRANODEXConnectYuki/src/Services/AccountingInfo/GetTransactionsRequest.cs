using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;

namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    [DebuggerStepThrough()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [MessageContract(WrapperName = "GetTransactions", WrapperNamespace = "http://www.theyukicompany.com/", IsWrapped = true)]
    public class GetTransactionsRequest
    {
        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 0)]
        public string sessionID;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 1)]
        public string administrationID;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 2)]
        public string glAccountCode;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 3)]
        public System.DateTime startDate;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 4)]
        public System.DateTime endDate;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 5)]
        [DefaultValue(0)]
        public int financialMode;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 6)]
        public string dataGroups;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 7)]
        [DefaultValue(0)]
        public int numberOfRecords;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 8)]
        [DefaultValue(0)]
        public int startRecord;

        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 9)]
        public TransactionSearch[] searchValues;

        public GetTransactionsRequest()
        {
        }

        public GetTransactionsRequest(string sessionID, string administrationID, string glAccountCode,
            System.DateTime startDate, System.DateTime endDate, int financialMode, string dataGroups,
            int numberOfRecords, int startRecord, TransactionSearch[] searchValues)
        {
            this.sessionID = sessionID;
            this.administrationID = administrationID;
            this.glAccountCode = glAccountCode;
            this.startDate = startDate;
            this.endDate = endDate;
            this.financialMode = financialMode;
            this.dataGroups = dataGroups;
            this.numberOfRecords = numberOfRecords;
            this.startRecord = startRecord;
            this.searchValues = searchValues;
        }
    }
}
