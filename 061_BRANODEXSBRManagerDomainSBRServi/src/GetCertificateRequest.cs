namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetCertificate", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetCertificateRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string Naam;
        
        public GetCertificateRequest() {
        }
        
        public GetCertificateRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht, string Naam) {
            this.Authenticate = Authenticate;
            this.SoortBericht = SoortBericht;
            this.Naam = Naam;
        }
    }
}
