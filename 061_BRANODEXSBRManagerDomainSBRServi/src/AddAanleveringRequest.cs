namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "AddAanlevering", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class AddAanleveringRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string bedrijfsnummer;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string Entrypoint;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 2)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtsoort;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 3)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters data;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 4)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtStatus berichtStatus;

        public AddAanleveringRequest()
        {
        }

        public AddAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsnummer, string Entrypoint, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtsoort, BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters data, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtStatus berichtStatus)
        {
            this.Authenticate = Authenticate;
            this.bedrijfsnummer = bedrijfsnummer;
            this.Entrypoint = Entrypoint;
            this.berichtsoort = berichtsoort;
            this.data = data;
            this.berichtStatus = berichtStatus;
        }
    };
}
