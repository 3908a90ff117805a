namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName = "UploadLogo", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class UploadLogoRequest
    {

        [System.ServiceModel.MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        [System.Xml.Serialization.XmlElementAttribute(DataType = "base64Binary")]
        public byte[] logo;

        [System.ServiceModel.MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string fileExtension;

        public UploadLogoRequest()
        {
        }

        public UploadLogoRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, byte[] logo, string fileExtension)
        {
            this.Authenticate = Authenticate;
            this.logo = logo;
            this.fileExtension = fileExtension;
        }
    }
}
