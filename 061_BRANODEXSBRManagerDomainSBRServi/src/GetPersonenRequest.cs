namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System.ServiceModel;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetPersonen", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetPersonenRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string licentieNummer;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string bedrijfsNummer;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 2)]
        public bool showPassword;
        
        public GetPersonenRequest()
        {
        }
        
        public GetPersonenRequest(Authenticate Authenticate, string licentieNummer, string bedrijfsNummer, bool showPassword)
        {
            this.Authenticate = Authenticate;
            this.licentieNummer = licentieNummer;
            this.bedrijfsNummer = bedrijfsNummer;
            this.showPassword = showPassword;
        }
    }
}
