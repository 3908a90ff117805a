namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetDeadlineByIdent", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetDeadlineByIdentRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetDeadlineByIdentRequest() {
        }
        
        public GetDeadlineByIdentRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
}
