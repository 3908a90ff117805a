using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;
using System.Xml.Serialization;

namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    [DebuggerStepThrough()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [MessageContract(WrapperName = "GetTransactionsResponse", WrapperNamespace = "http://www.theyukicompany.com/",
        IsWrapped = true)]
    public class GetTransactionsResponse
    {
        [MessageBodyMember(Namespace = "http://www.theyukicompany.com/", Order = 0)]
        public Transaction[] GetTransactionsResult;

        public GetTransactionsResponse()
        {
        }

        public GetTransactionsResponse(Transaction[] GetTransactionsResult)
        {
            this.GetTransactionsResult = GetTransactionsResult;
        }
    }
}
