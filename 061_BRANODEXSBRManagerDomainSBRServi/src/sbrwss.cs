namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendToControl", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SendToControlRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public SendToControlRequest() {
        }
        
        public SendToControlRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="WebAppRemAanlevering", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class WebAppRemAanleveringRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public WebAppRemAanleveringRequest() {
        }
        
        public WebAppRemAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
}
