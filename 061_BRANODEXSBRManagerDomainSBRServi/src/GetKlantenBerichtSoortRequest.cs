namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System.ServiceModel;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetKlantenBerichtSoort", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetKlantenBerichtSoortRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public BerichtSoort berichtSoort;
        
        public GetKlantenBerichtSoortRequest()
        {
        }
        
        public GetKlantenBerichtSoortRequest(Authenticate Authenticate, BerichtSoort berichtSoort)
        {
            this.Authenticate = Authenticate;
            this.berichtSoort = berichtSoort;
        }
    }
}
