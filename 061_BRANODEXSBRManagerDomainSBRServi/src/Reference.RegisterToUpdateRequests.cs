namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    #pragma warning disable 1591
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="UpdateCertificate", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class UpdateCertificateRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat;
        
        public UpdateCertificateRequest() {
        }
        
        public UpdateCertificateRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat) {
            this.Authenticate = Authenticate;
            this.serviceCertificaat = serviceCertificaat;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetRegistratie", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetRegistratieRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string bedrijfsNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort Berichtsoort;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public bool Registreer;
        
        public SetRegistratieRequest() {
        }
        
        public SetRegistratieRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort Berichtsoort, bool Registreer) {
            this.Authenticate = Authenticate;
            this.bedrijfsNummer = bedrijfsNummer;
            this.Berichtsoort = Berichtsoort;
            this.Registreer = Registreer;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonClassic", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetPersoonClassic {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAutorisatie[] autorisaties;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public bool password;
        
        public SetPersoonClassic() {
        }
        
        public SetPersoonClassic(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAutorisatie[] autorisaties, bool password) {
            this.Authenticate = Authenticate;
            this.persoon = persoon;
            this.autorisaties = autorisaties;
            this.password = password;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonWithBedrijfsRol", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetPersoonWithBedrijfsRol {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoonBedrijfsRol[] persoonBedrijfsRollen;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public bool password;
        
        public SetPersoonWithBedrijfsRol() {
        }
        
        public SetPersoonWithBedrijfsRol(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoonBedrijfsRol[] persoonBedrijfsRollen, bool password) {
            this.Authenticate = Authenticate;
            this.persoon = persoon;
            this.persoonBedrijfsRollen = persoonBedrijfsRollen;
            this.password = password;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonBedrijfsRolWithAutorisatieMask", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetPersoonBedrijfsRolWithAutorisatieMask {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoonBedrijfsRol[] persoonBedrijfsRollen;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public bool password;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.AutorisatieFlags[] autorisatieMasker;
        
        public SetPersoonBedrijfsRolWithAutorisatieMask() {
        }
        
        public SetPersoonBedrijfsRolWithAutorisatieMask(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoonBedrijfsRol[] persoonBedrijfsRollen, bool password, BRANODEX.SBR.Manager.Domain.SBRServices.AutorisatieFlags[] autorisatieMasker) {
            this.Authenticate = Authenticate;
            this.persoon = persoon;
            this.persoonBedrijfsRollen = persoonBedrijfsRollen;
            this.password = password;
            this.autorisatieMasker = autorisatieMasker;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetKlantIDNummer", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetKlantIDNummerRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIdentificatieNummer KlantIDNummer;
        
        public SetKlantIDNummerRequest() {
        }
        
        public SetKlantIDNummerRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIdentificatieNummer KlantIDNummer) {
            this.Authenticate = Authenticate;
            this.KlantIDNummer = KlantIDNummer;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetIntermediairMetaData", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetIntermediairMetaDataRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIntermediair intermediair;
        
        public SetIntermediairMetaDataRequest() {
        }
        
        public SetIntermediairMetaDataRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIntermediair intermediair) {
            this.Authenticate = Authenticate;
            this.intermediair = intermediair;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetCertificate", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetCertificateRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat;
        
        public SetCertificateRequest() {
        }
        
        public SetCertificateRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat) {
            this.Authenticate = Authenticate;
            this.SoortBericht = SoortBericht;
            this.serviceCertificaat = serviceCertificaat;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringPMStatus", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SetAanleveringPMStatusRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtStatus PMStatus;
        
        public SetAanleveringPMStatusRequest() {
        }
        
        public SetAanleveringPMStatusRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtStatus PMStatus) {
            this.Authenticate = Authenticate;
            this.ident = ident;
            this.PMStatus = PMStatus;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendToBanken", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class SendToBankenRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public SendToBankenRequest() {
        }
        
        public SendToBankenRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RenderXBRL", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class RenderXBRLRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public RenderXBRLRequest() {
        }
        
        public RenderXBRLRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RemoveCertificate", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class RemoveCertificateRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat;
        
        public RemoveCertificateRequest() {
        }
        
        public RemoveCertificateRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat) {
            this.Authenticate = Authenticate;
            this.serviceCertificaat = serviceCertificaat;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RegisterKlant", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public partial class RegisterKlantRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceKlant Bedrijf;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAdres Adres;
        
        public RegisterKlantRequest() {
        }
        
        public RegisterKlantRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceKlant Bedrijf, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAdres Adres) {
            this.Authenticate = Authenticate;
            this.Bedrijf = Bedrijf;
            this.Adres = Adres;
        }
    }
    #pragma warning restore 1591
}
