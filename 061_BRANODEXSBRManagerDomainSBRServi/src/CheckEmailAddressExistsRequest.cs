namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckEmailAddressExists", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckEmailAddressExistsRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string Emailadres;
        
        public CheckEmailAddressExistsRequest() {
        }
        
        public CheckEmailAddressExistsRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string Emailadres) {
            this.Authenticate = Authenticate;
            this.Emailadres = Emailadres;
        }
    }
}
