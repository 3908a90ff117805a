namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System.ServiceModel;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetMachtigingen", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetMachtigingenRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public int VanafJaar;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public int TotEnMetJaar;
        
        public GetMachtigingenRequest()
        {
        }
        
        public GetMachtigingenRequest(Authenticate Authenticate, int VanafJaar, int TotEnMetJaar)
        {
            this.Authenticate = Authenticate;
            this.VanafJaar = VanafJaar;
            this.TotEnMetJaar = TotEnMetJaar;
        }
    }
}
