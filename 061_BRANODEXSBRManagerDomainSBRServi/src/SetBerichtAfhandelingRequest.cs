namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "SetBerichtAfhandeling", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class SetBerichtAfhandelingRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public int Ident;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public bool Afgehandeld;

        public SetBerichtAfhandelingRequest()
        {
        }

        public SetBerichtAfhandelingRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int Ident, bool Afgehandeld)
        {
            this.Authenticate = Authenticate;
            this.Ident = Ident;
            this.Afgehandeld = Afgehandeld;
        }
    }
}
