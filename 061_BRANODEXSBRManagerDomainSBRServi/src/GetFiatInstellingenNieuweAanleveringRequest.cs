namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System.ServiceModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatInstellingenNieuweAanlevering", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatInstellingenNieuweAanleveringRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string bedrijfsNummer;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string licentieNummer;
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
        
        public GetFiatInstellingenNieuweAanleveringRequest() {
        }
        
        public GetFiatInstellingenNieuweAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsNummer, string licentieNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort) {
            this.Authenticate = Authenticate;
            this.bedrijfsNummer = bedrijfsNummer;
            this.licentieNummer = licentieNummer;
            this.berichtSoort = berichtSoort;
        }
    }
}
