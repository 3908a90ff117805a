namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "SetAbonnement", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class SetAbonnementRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceUserActivatie ua;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public bool stopAbonnement;

        public SetAbonnementRequest()
        {
        }

        public SetAbonnementRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceUserActivatie ua, bool stopAbonnement)
        {
            this.Authenticate = Authenticate;
            this.ua = ua;
            this.stopAbonnement = stopAbonnement;
        }
    }
}
