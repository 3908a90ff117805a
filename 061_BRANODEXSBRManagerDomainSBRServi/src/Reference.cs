namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System;


    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelRegistratie", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CancelRegistratieRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string bedrijfsNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
        
        public CancelRegistratieRequest() {
        }
        
        public CancelRegistratieRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort) {
            this.Authenticate = Authenticate;
            this.bedrijfsNummer = bedrijfsNummer;
            this.berichtSoort = berichtSoort;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckRegistratie", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckRegistratieRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string bedrijfsNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
        
        public CheckRegistratieRequest() {
        }
        
        public CheckRegistratieRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort) {
            this.Authenticate = Authenticate;
            this.bedrijfsNummer = bedrijfsNummer;
            this.berichtSoort = berichtSoort;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeleteKlantIDNummer", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeleteKlantIDNummerRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIdentificatieNummer KlantIDNummer;
        
        public DeleteKlantIDNummerRequest() {
        }
        
        public DeleteKlantIDNummerRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIdentificatieNummer KlantIDNummer) {
            this.Authenticate = Authenticate;
            this.KlantIDNummer = KlantIDNummer;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeletePersoon", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeletePersoonRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon;
        
        public DeletePersoonRequest() {
        }
        
        public DeletePersoonRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon) {
            this.Authenticate = Authenticate;
            this.persoon = persoon;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="FiatteerAanlevering", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class FiatteerAanleveringRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public bool IsFiatBedrijf;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Fiattering Fiat;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public string Reden;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=4)]
        public int PersoonID;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=5)]
        public string ipadres;
        
        public FiatteerAanleveringRequest() {
        }
        
        public FiatteerAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, bool IsFiatBedrijf, BRANODEX.SBR.Manager.Domain.SBRServices.Fiattering Fiat, string Reden, int PersoonID, string ipadres) {
            this.Authenticate = Authenticate;
            this.ident = ident;
            this.IsFiatBedrijf = IsFiatBedrijf;
            this.Fiat = Fiat;
            this.Reden = Reden;
            this.PersoonID = PersoonID;
            this.ipadres = ipadres;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GenerateXBRL", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GenerateXBRLRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string KlantNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string Document;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public string Mapping;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public string TaxonomyIdentifier;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=4)]
        public bool IsXBRLInstanceDocument;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=5)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=6)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters Data;
        
        [global::System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=7)]
        public string originalBerichtsoort;
        
        public GenerateXBRLRequest() {
        }
        
        public GenerateXBRLRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string KlantNummer, string Document, string Mapping, string TaxonomyIdentifier, bool IsXBRLInstanceDocument, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort, BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters Data, string originalBerichtsoort) {
            this.Authenticate = Authenticate;
            this.KlantNummer = KlantNummer;
            this.Document = Document;
            this.Mapping = Mapping;
            this.TaxonomyIdentifier = TaxonomyIdentifier;
            this.IsXBRLInstanceDocument = IsXBRLInstanceDocument;
            this.berichtSoort = berichtSoort;
            this.Data = Data;
            this.originalBerichtsoort = originalBerichtsoort;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanlevering", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleveringRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetAanleveringRequest() {
        }
        
        public GetAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanleveringen", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleveringenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string KlantNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public System.DateTime datum;
        
        public GetAanleveringenRequest() {
        }
        
        public GetAanleveringenRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string KlantNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort, System.DateTime datum) {
            this.Authenticate = Authenticate;
            this.KlantNummer = KlantNummer;
            this.berichtSoort = berichtSoort;
            this.datum = datum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAdres", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAdresRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string Klantnummer;
        
        public GetAdresRequest() {
        }
        
        public GetAdresRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string Klantnummer) {
            this.Authenticate = Authenticate;
            this.Klantnummer = Klantnummer;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAutorisaties", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAutorisatiesRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonBedrijfsrolId;
        
        public GetAutorisatiesRequest() {
        }
        
        public GetAutorisatiesRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int persoonBedrijfsrolId) {
            this.Authenticate = Authenticate;
            this.persoonBedrijfsrolId = persoonBedrijfsrolId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAutorisatiesBasedOnStatus", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAutorisatiesBasedOnStatus {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonBedrijfsrolId;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public bool GetInActieveAutorisaties;
        
        public GetAutorisatiesBasedOnStatus() {
        }
        
        public GetAutorisatiesBasedOnStatus(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int persoonBedrijfsrolId, bool GetInActieveAutorisaties) {
            this.Authenticate = Authenticate;
            this.persoonBedrijfsrolId = persoonBedrijfsrolId;
            this.GetInActieveAutorisaties = GetInActieveAutorisaties;
        }
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="getUserActivatieReden", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class getUserActivatieRedenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int number;
        
        public getUserActivatieRedenRequest() {
        }
        
        public getUserActivatieRedenRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int number) {
            this.Authenticate = Authenticate;
            this.number = number;
        }
    }
}
