namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAssuranceDetachedSignature", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-" +
        "PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAssuranceDetachedSignatureRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetAssuranceDetachedSignatureRequest() {
        }
        
        public GetAssuranceDetachedSignatureRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetXbrlAssuranceVerklaring", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetXbrlAssuranceVerklaringRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetXbrlAssuranceVerklaringRequest() {
        }
        
        public GetXbrlAssuranceVerklaringRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CanStuurActivatieMail", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class CanStuurActivatieMailRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonId;
        
        public CanStuurActivatieMailRequest() {
        }
        
        public CanStuurActivatieMailRequest(Authenticate Authenticate, int persoonId) {
            this.Authenticate = Authenticate;
            this.persoonId = persoonId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonPassword", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonPasswordRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonId;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string newPassword;
        
        public SetPersoonPasswordRequest() {
        }
        
        public SetPersoonPasswordRequest(Authenticate Authenticate, int persoonId, string newPassword) {
            this.Authenticate = Authenticate;
            this.persoonId = persoonId;
            this.newPassword = newPassword;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonPasswordWebApp", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonPasswordWebAppRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonId;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string newPassword;
        
        public SetPersoonPasswordWebAppRequest() {
        }
        
        public SetPersoonPasswordWebAppRequest(Authenticate Authenticate, int persoonId, string newPassword) {
            this.Authenticate = Authenticate;
            this.persoonId = persoonId;
            this.newPassword = newPassword;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonBedrijfsRol", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonBedrijfsRolRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoonBedrijfsRol servicePersoonBedrijfsRol;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public AutorisatieFlags[] autorisatieMasker;
        
        public SetPersoonBedrijfsRolRequest() {
        }
        
        public SetPersoonBedrijfsRolRequest(Authenticate Authenticate, ServicePersoonBedrijfsRol servicePersoonBedrijfsRol, AutorisatieFlags[] autorisatieMasker) {
            this.Authenticate = Authenticate;
            this.servicePersoonBedrijfsRol = servicePersoonBedrijfsRol;
            this.autorisatieMasker = autorisatieMasker;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Test_generateXBRL", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class Test_generateXBRLRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int IDENT;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public bool originalSender;
        
        public Test_generateXBRLRequest() {
        }
        
        public Test_generateXBRLRequest(Authenticate Authenticate, int IDENT, bool originalSender) {
            this.Authenticate = Authenticate;
            this.IDENT = IDENT;
            this.originalSender = originalSender;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Test_generateHTML", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class Test_generateHTMLRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int IDENT;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public bool originalSender;
        
        public Test_generateHTMLRequest() {
        }
        
        public Test_generateHTMLRequest(Authenticate Authenticate, int IDENT, bool originalSender) {
            this.Authenticate = Authenticate;
            this.IDENT = IDENT;
            this.originalSender = originalSender;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestRendering", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/" +
        "WebServicesSBR.asmx", IsWrapped=true)]
    public class TestRenderingRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string XBRL;
        
        public TestRenderingRequest() {
        }
        
        public TestRenderingRequest(Authenticate Authenticate, string XBRL) {
            this.Authenticate = Authenticate;
            this.XBRL = XBRL;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestGetLanguage", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/" +
        "WebServicesSBR.asmx", IsWrapped=true)]
    public class TestGetLanguageRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string xml;
        
        public TestGetLanguageRequest() {
        }
        
        public TestGetLanguageRequest(Authenticate Authenticate, string xml) {
            this.Authenticate = Authenticate;
            this.xml = xml;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestSetAanleveringVaststellingsDatum", WrapperNamespace="http://webservices-tp.welralor" +
        ".nl/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class TestSetAanleveringVaststellingsDatumRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int IDENT;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public System.DateTime datum;
        
        public TestSetAanleveringVaststellingsDatumRequest() {
        }
        
        public TestSetAanleveringVaststellingsDatumRequest(Authenticate Authenticate, int IDENT, System.DateTime datum) {
            this.Authenticate = Authenticate;
            this.IDENT = IDENT;
            this.datum = datum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestAanlevering_AV", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped=true)]
    public class TestAanlevering_AVRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int IDENT;
        
        public TestAanlevering_AVRequest() {
        }
        
        public TestAanlevering_AVRequest(Authenticate Authenticate, int IDENT) {
            this.Authenticate = Authenticate;
            this.IDENT = IDENT;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelAanlevering", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-P" +
        "ROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CancelAanleveringRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int Ident;
        
        public CancelAanleveringRequest() {
        }
        
        public CancelAanleveringRequest(Authenticate Authenticate, int Ident) {
            this.Authenticate = Authenticate;
            this.Ident = Ident;
        }
    }
}
