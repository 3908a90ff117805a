namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface WebServicesSBRSoapChannel : WebServicesSBRSoap, System.ServiceModel.IClientChannel {
    }
    
    /// <summary>
    /// Client van de SBR web service: elke methode vult het request bericht en geeft het resultaat terug.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class WebServicesSBRSoapClient : System.ServiceModel.ClientBase<WebServicesSBRSoap> {
        
        public WebServicesSBRSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public AanmeldenError Aanmelden(Authenticate Authenticate, string herkomstAanmelding) {
            return base.Channel.Aanmelden(new AanmeldenRequest(Authenticate, herkomstAanmelding)).AanmeldenResult;
        }
        
        public ServiceAdres GetIntermediair(Authenticate Authenticate) {
            return base.Channel.GetIntermediair(new GetIntermediairRequest(Authenticate)).GetIntermediairResult;
        }
        
        public bool RegisterIntermediair(Authenticate Authenticate, ServiceAdres Adres) {
            return base.Channel.RegisterIntermediair(new RegisterIntermediairRequest(Authenticate, Adres)).RegisterIntermediairResult;
        }
        
        public ServicePersoon[] GetPersonenIntermediair(Authenticate Authenticate) {
            return base.Channel.GetPersonenIntermediair(new GetPersonenIntermediairRequest(Authenticate)).GetPersonenIntermediairResult;
        }
        
        public ServiceCertificaat GetCertificate(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht, string Naam) {
            return base.Channel.GetCertificate(new GetCertificateRequest(Authenticate, SoortBericht, Naam)).GetCertificateResult;
        }
        
        public ServiceIdentificatieNummer[] GetKlantIDNummers(Authenticate Authenticate, string KlantNummer) {
            return base.Channel.GetKlantIDNummers(new GetKlantIDNummersRequest(Authenticate, KlantNummer)).GetKlantIDNummersResult;
        }
        
        public bool SetKlantIDNummer(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIdentificatieNummer KlantIDNummer) {
            return base.Channel.SetKlantIDNummer(new SetKlantIDNummerRequest(Authenticate, KlantIDNummer)).SetKlantIDNummerResult;
        }
        
        public ServiceAdres GetKlantByID(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string Id) {
            return base.Channel.GetKlantByID(new GetKlantByIDRequest(Authenticate, Id)).GetKlantByIDResult;
        }
        
        public ServiceAdres GetAdres(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string Klantnummer) {
            return base.Channel.GetAdres(new GetAdresRequest(Authenticate, Klantnummer)).GetAdresResult;
        }
        
        public FiatEigenschappen GetFiatInstellingenNieuweAanlevering(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string bedrijfsNummer, string licentieNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort) {
            return base.Channel.GetFiatInstellingenNieuweAanlevering(new GetFiatInstellingenNieuweAanleveringRequest(Authenticate, bedrijfsNummer, licentieNummer, berichtSoort)).GetFiatInstellingenNieuweAanleveringResult;
        }
        
        public string sendFiatNotificationIfNeeded(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int IDENT) {
            return base.Channel.sendFiatNotificationIfNeeded(new sendFiatNotificationIfNeededRequest(Authenticate, IDENT)).sendFiatNotificationIfNeededResult;
        }
        
        public ServicePersoonBedrijfsRol[] GetBedrijfsRollen(Authenticate Authenticate, string licentieNummer, int persoonId, ServicePersoonBedrijfsRolType bedrijfsRol, bool getInActiveRoles) {
            return base.Channel.GetBedrijfsRollen(new GetBedrijfsRollenOpPersoonId(Authenticate, licentieNummer, persoonId, bedrijfsRol, getInActiveRoles)).GetBedrijfsRollenOpPersoonIdResult;
        }
        
        public ServiceAutorisatie[] GetAutorisaties(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int persoonBedrijfsrolId) {
            return base.Channel.GetAutorisaties(new GetAutorisatiesRequest(Authenticate, persoonBedrijfsrolId)).GetAutorisatiesResult;
        }
        
        public ServiceAanlevering[] GetAanleveringen(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string KlantNummer, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort, System.DateTime datum) {
            return base.Channel.GetAanleveringen(new GetAanleveringenRequest(Authenticate, KlantNummer, berichtSoort, datum)).GetAanleveringenResult;
        }
        
        public AanleverResponse SendToDigipoort(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            return base.Channel.SendToDigipoort(new SendToDigipoortRequest(Authenticate, ident)).SendToDigipoortResult;
        }
        
        public bool SetCertificate(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort SoortBericht, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat) {
            return base.Channel.SetCertificate(new SetCertificateRequest(Authenticate, SoortBericht, serviceCertificaat)).SetCertificateResult;
        }
        
        public ServiceAanlevering GetAanlevering(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident) {
            return base.Channel.GetAanlevering(new GetAanleveringRequest(Authenticate, ident)).GetAanleveringResult;
        }
        
        public ServiceBericht[] GetBerichtenAanlevering(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int Id) {
            return base.Channel.GetBerichtenAanlevering(new GetBerichtenAanleveringRequest(Authenticate, Id)).GetBerichtenAanleveringResult;
        }
        
        public ServiceBericht[] GetBerichten(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, System.DateTime LastTime, bool IncludeAfgehandeld) {
            return base.Channel.GetBerichten(new GetBerichtenRequest(Authenticate, LastTime, IncludeAfgehandeld)).GetBerichtenResult;
        }
        
        public ServiceCertificaat[] GetCertificates(Authenticate Authenticate) {
            return base.Channel.GetCertificates(new GetCertificatesRequest(Authenticate)).GetCertificatesResult;
        }
        
        public bool RemoveCertificate(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceCertificaat serviceCertificaat) {
            return base.Channel.RemoveCertificate(new RemoveCertificateRequest(Authenticate, serviceCertificaat)).RemoveCertificateResult;
        }
        
        public ServiceAdres[] GetKlanten(Authenticate Authenticate) {
            return base.Channel.GetKlanten(new GetKlantenRequest(Authenticate)).GetKlantenResult;
        }
        
        public bool RegisterKlant(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceKlant Bedrijf, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAdres Adres) {
            return base.Channel.RegisterKlant(new RegisterKlantRequest(Authenticate, Bedrijf, Adres)).RegisterKlantResult;
        }
        
        public void SetPersoon1(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoon persoon, BRANODEX.SBR.Manager.Domain.SBRServices.ServicePersoonBedrijfsRol[] persoonBedrijfsRollen, bool password) {
            base.Channel.SetPersoon1(new SetPersoonWithBedrijfsRol(Authenticate, persoon, persoonBedrijfsRollen, password));
        }
        
        public void SetPersoonPassword(Authenticate Authenticate, int persoonId, string newPassword) {
            base.Channel.SetPersoonPassword(new SetPersoonPasswordRequest(Authenticate, persoonId, newPassword));
        }
        
        public int GenerateXBRL(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string KlantNummer, string Document, string Mapping, string TaxonomyIdentifier, bool IsXBRLInstanceDocument, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort, BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters Data, string originalBerichtsoort) {
            return base.Channel.GenerateXBRL(new GenerateXBRLRequest(Authenticate, KlantNummer, Document, Mapping, TaxonomyIdentifier, IsXBRLInstanceDocument, berichtSoort, Data, originalBerichtsoort)).GenerateXBRLResult;
        }
        
        public ServiceIntermediair GetIntermediairMetaData(Authenticate Authenticate) {
            return base.Channel.GetIntermediairMetaData(new GetIntermediairMetaDataRequest(Authenticate)).GetIntermediairMetaDataResult;
        }
        
        public bool SetIntermediairMetaData(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceIntermediair intermediair) {
            return base.Channel.SetIntermediairMetaData(new SetIntermediairMetaDataRequest(Authenticate, intermediair)).SetIntermediairMetaDataResult;
        }
        
        public ResponseCreateEditBedrijfsRol SetPersoonBedrijfsRol(Authenticate Authenticate, ServicePersoonBedrijfsRol servicePersoonBedrijfsRol, AutorisatieFlags[] autorisatieMasker) {
            return base.Channel.SetPersoonBedrijfsRol(new SetPersoonBedrijfsRolRequest(Authenticate, servicePersoonBedrijfsRol, autorisatieMasker)).SetPersoonBedrijfsRolResult;
        }
        
        public void SetFiatBerichtstroomDefault(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceFiatBerichtstroomDefault FiatBerichtstroomDefault) {
            base.Channel.SetFiatBerichtstroomDefault(new SetFiatBerichtstroomDefaultRequest(Authenticate, FiatBerichtstroomDefault));
        }
        
        public ServiceMachtigingenRegister[] GetMachtigingen(Authenticate Authenticate, int VanafJaar, int TotEnMetJaar) {
            return base.Channel.GetMachtigingen(new GetMachtigingenRequest(Authenticate, VanafJaar, TotEnMetJaar)).GetMachtigingenResult;
        }
        
        public bool MachtigingOpvoeren(Authenticate Authenticate, string KvKVertegenwoordigde, MachtigingDienst Dienst, int Jaar) {
            return base.Channel.MachtigingOpvoeren(new MachtigingOpvoerenRequest(Authenticate, KvKVertegenwoordigde, Dienst, Jaar)).MachtigingOpvoerenResult;
        }
    }
}
