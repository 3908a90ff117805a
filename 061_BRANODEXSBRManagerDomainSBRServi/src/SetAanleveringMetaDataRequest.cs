namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "SetAanleveringMetaData", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class SetAanleveringMetaDataRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public int ident;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string NaamCertificaat;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 2)]
        public bool NeedsFiatBedrijf;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 3)]
        public bool NeedsFiatIntermediair;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 4)]
        public bool Afgehandeld;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 5)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.FiatEigenschappen fe;

        public SetAanleveringMetaDataRequest()
        {
        }

        public SetAanleveringMetaDataRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, string NaamCertificaat, bool NeedsFiatBedrijf, bool NeedsFiatIntermediair, bool Afgehandeld, BRANODEX.SBR.Manager.Domain.SBRServices.FiatEigenschappen fe)
        {
            this.Authenticate = Authenticate;
            this.ident = ident;
            this.NaamCertificaat = NaamCertificaat;
            this.NeedsFiatBedrijf = NeedsFiatBedrijf;
            this.NeedsFiatIntermediair = NeedsFiatIntermediair;
            this.Afgehandeld = Afgehandeld;
            this.fe = fe;
        }
    }
}
