namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System.ServiceModel;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetRegistraties", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetRegistratiesRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string bedrijfsNummer;
        
        public GetRegistratiesRequest()
        {
        }
        
        public GetRegistratiesRequest(Authenticate Authenticate, string bedrijfsNummer)
        {
            this.Authenticate = Authenticate;
            this.bedrijfsNummer = bedrijfsNummer;
        }
    }
}
