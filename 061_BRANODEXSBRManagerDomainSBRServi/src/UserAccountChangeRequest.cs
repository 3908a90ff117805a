namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "UserAccountChange", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class UserAccountChangeRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string emailAdress;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string newEmailAdress;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 2)]
        public string IPadresAanvraag;

        public UserAccountChangeRequest()
        {
        }

        public UserAccountChangeRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string emailAdress, string newEmailAdress, string IPadresAanvraag)
        {
            this.Authenticate = Authenticate;
            this.emailAdress = emailAdress;
            this.newEmailAdress = newEmailAdress;
            this.IPadresAanvraag = IPadresAanvraag;
        }
    }
}
