namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatBerichtstroomDefaultsNew", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatBerichtstroomDefaultsNewRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceFiatBerichtstroomDefault fbd;
        
        public GetFiatBerichtstroomDefaultsNewRequest() {
        }
        
        public GetFiatBerichtstroomDefaultsNewRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceFiatBerichtstroomDefault fbd) {
            this.Authenticate = Authenticate;
            this.fbd = fbd;
        }
    }
}
