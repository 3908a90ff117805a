namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MachtigingOpvoeren", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class MachtigingOpvoerenRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string KvKVertegenwoordigde;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public MachtigingDienst Dienst;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public int Jaar;
        
        public MachtigingOpvoerenRequest() {
        }
        
        public MachtigingOpvoerenRequest(Authenticate Authenticate, string KvKVertegenwoordigde, MachtigingDienst Dienst, int Jaar) {
            this.Authenticate = Authenticate;
            this.KvKVertegenwoordigde = KvKVertegenwoordigde;
            this.Dienst = Dienst;
            this.Jaar = Jaar;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MachtigingIntrekken", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class MachtigingIntrekkenRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string KvKVertegenwoordigde;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public MachtigingDienst Dienst;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public int Jaar;
        
        public MachtigingIntrekkenRequest() {
        }
        
        public MachtigingIntrekkenRequest(Authenticate Authenticate, string KvKVertegenwoordigde, MachtigingDienst Dienst, int Jaar) {
            this.Authenticate = Authenticate;
            this.KvKVertegenwoordigde = KvKVertegenwoordigde;
            this.Dienst = Dienst;
            this.Jaar = Jaar;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LicenceOK", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class LicenceOKRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string licentie;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string password;
        
        public LicenceOKRequest() {
        }
        
        public LicenceOKRequest(string licentie, string password) {
            this.licentie = licentie;
            this.password = password;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LicenceOKResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class LicenceOKResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<bool> LicenceOKResult;
        
        public LicenceOKResponse() {
        }
        
        public LicenceOKResponse(System.Nullable<bool> LicenceOKResult) {
            this.LicenceOKResult = LicenceOKResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetXbrlDocument", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetXbrlDocumentRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetXbrlDocumentRequest() {
        }
        
        public GetXbrlDocumentRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetPersoon", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetPersoonRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int PersoonID;
        
        public GetPersoonRequest() {
        }
        
        public GetPersoonRequest(Authenticate Authenticate, int PersoonID) {
            this.Authenticate = Authenticate;
            this.PersoonID = PersoonID;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFouteAanleveringen", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFouteAanleveringenRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string licentieNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BerichtSoort berichtSoort;
        
        public GetFouteAanleveringenRequest() {
        }
        
        public GetFouteAanleveringenRequest(Authenticate Authenticate, string licentieNummer, BerichtSoort berichtSoort) {
            this.Authenticate = Authenticate;
            this.licentieNummer = licentieNummer;
            this.berichtSoort = berichtSoort;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetGoedeAanleveringen", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetGoedeAanleveringenRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int Verslagjaar;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string SBICode;
        
        public GetGoedeAanleveringenRequest() {
        }
        
        public GetGoedeAanleveringenRequest(Authenticate Authenticate, int Verslagjaar, string SBICode) {
            this.Authenticate = Authenticate;
            this.Verslagjaar = Verslagjaar;
            this.SBICode = SBICode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelIntermediair", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CancelIntermediairRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres Adres;
        
        public CancelIntermediairRequest() {
        }
        
        public CancelIntermediairRequest(Authenticate Authenticate, ServiceAdres Adres) {
            this.Authenticate = Authenticate;
            this.Adres = Adres;
        }
    }
}
