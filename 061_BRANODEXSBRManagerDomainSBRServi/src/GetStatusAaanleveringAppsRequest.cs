namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
    using System;
    using System.ServiceModel;
    using System.Xml.Serialization;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(WrapperName = "GetStatusAaanleveringApps", WrapperNamespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped = true)]
    public class GetStatusAaanleveringAppsRequest
    {
        
        [MessageHeaderAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 0)]
        public string SecretKey;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 1)]
        public string LicentieNummer;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 2)]
        public BerichtSoort BerichtSrt;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 3)]
        public int BedrijfsNr;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 4)]
        public int verslagjaar;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 5)]
        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public System.Nullable<System.DateTime> PeriodeStart;
        
        [MessageBodyMemberAttribute(Namespace = "http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order = 6)]
        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public System.Nullable<System.DateTime> eindePeriode;
        
        public GetStatusAaanleveringAppsRequest()
        {
        }
        
        public GetStatusAaanleveringAppsRequest(Authenticate Authenticate, string SecretKey, string LicentieNummer, BerichtSoort BerichtSrt, int BedrijfsNr, int verslagjaar, System.Nullable<System.DateTime> PeriodeStart, System.Nullable<System.DateTime> eindePeriode)
        {
            this.Authenticate = Authenticate;
            this.SecretKey = SecretKey;
            this.LicentieNummer = LicentieNummer;
            this.BerichtSrt = BerichtSrt;
            this.BedrijfsNr = BedrijfsNr;
            this.verslagjaar = verslagjaar;
            this.PeriodeStart = PeriodeStart;
            this.eindePeriode = eindePeriode;
        }
    }
}
