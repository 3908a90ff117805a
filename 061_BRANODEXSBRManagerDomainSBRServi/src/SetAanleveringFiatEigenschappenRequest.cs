namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "SetAanleveringFiatEigenschappen", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class SetAanleveringFiatEigenschappenRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public int ident;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.FiatEigenschappen fe;

        public SetAanleveringFiatEigenschappenRequest()
        {
        }

        public SetAanleveringFiatEigenschappenRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, BRANODEX.SBR.Manager.Domain.SBRServices.FiatEigenschappen fe)
        {
            this.Authenticate = Authenticate;
            this.ident = ident;
            this.fe = fe;
        }
    }
}
