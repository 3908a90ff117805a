namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System.ServiceModel;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetServiceKlant", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetServiceKlantRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string BedrijfsNummer;
        
        public GetServiceKlantRequest()
        {
        }
        
        public GetServiceKlantRequest(Authenticate Authenticate, string BedrijfsNummer)
        {
            this.Authenticate = Authenticate;
            this.BedrijfsNummer = BedrijfsNummer;
        }
    }
}
