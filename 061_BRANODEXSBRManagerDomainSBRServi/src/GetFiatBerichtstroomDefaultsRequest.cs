namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatBerichtstroomDefaults", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatBerichtstroomDefaultsRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string klantnummer;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string licentienummer;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public bool isintermediairdefault;
        
        public GetFiatBerichtstroomDefaultsRequest() {
        }
        
        public GetFiatBerichtstroomDefaultsRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string klantnummer, string licentienummer, bool isintermediairdefault) {
            this.Authenticate = Authenticate;
            this.klantnummer = klantnummer;
            this.licentienummer = licentienummer;
            this.isintermediairdefault = isintermediairdefault;
        }
    }
}
