namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", ConfigurationName="SBRServices.WebServicesSBRSoap")]
    public interface WebServicesSBRSoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/MachtigingOpvoeren", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        MachtigingOpvoerenResponse MachtigingOpvoeren(MachtigingOpvoerenRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/MachtigingIntrekken", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        MachtigingIntrekkenResponse MachtigingIntrekken(MachtigingIntrekkenRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/LicenceOK", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        LicenceOKResponse LicenceOK(LicenceOKRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetXbrlDocument", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetXbrlDocumentResponse GetXbrlDocument(GetXbrlDocumentRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetPersoon", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetPersoonResponse GetPersoon(GetPersoonRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFouteAanleveringen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetFouteAanleveringenResponse GetFouteAanleveringen(GetFouteAanleveringenRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediairMetaData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetIntermediairMetaDataResponse GetIntermediairMetaData(GetIntermediairMetaDataRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetGoedeAanleveringen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetGoedeAanleveringenResponse GetGoedeAanleveringen(GetGoedeAanleveringenRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CancelIntermediairResponse CancelIntermediair(CancelIntermediairRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelRegistratie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CancelRegistratieResponse CancelRegistratie(CancelRegistratieRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckRegistratie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckRegistratieResponse CheckRegistratie(CheckRegistratieRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CountAanleveringenIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        int CountAanleveringenIntermediair(int berichtSoortID, string intermediair);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CountPersonenIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        int CountPersonenIntermediair(string LicentieNummer);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteKlantIDNummer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        DeleteKlantIDNummerResponse DeleteKlantIDNummer(DeleteKlantIDNummerRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeletePersoon", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        DeletePersoonResponse DeletePersoon(DeletePersoonRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/ExtractSBICode", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ExtractSBICode();

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/FiatteerAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        FiatteerAanleveringResponse FiatteerAanlevering(FiatteerAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GenerateXBRL", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GenerateXBRLResponse GenerateXBRL(GenerateXBRLRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAanleveringResponse GetAanlevering(GetAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAanleveringen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAanleveringenResponse GetAanleveringen(GetAanleveringenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAdres", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAdresResponse GetAdres(GetAdresRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAutorisaties", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAutorisatiesResponse GetAutorisaties(GetAutorisatiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAutorisatiesBasedOnStatus", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAutorisatiesBasedOnStatus1 GetAutorisaties1(GetAutorisatiesBasedOnStatus request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtsoortNamen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string[] GetBerichtsoortNamen();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetIntermediairResponse GetIntermediair(GetIntermediairRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/getUserActivatieReden", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        getUserActivatieRedenResponse getUserActivatieReden(getUserActivatieRedenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetDeadlineByIdent", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDeadlineByIdentResponse GetDeadlineByIdent(GetDeadlineByIdentRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckEmailAddressExists", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckEmailAddressExistsResponse CheckEmailAddressExists(CheckEmailAddressExistsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatInstellingenNieuweAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetFiatInstellingenNieuweAanleveringResponse GetFiatInstellingenNieuweAanlevering(GetFiatInstellingenNieuweAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatBerichtstroomDefaultsNew", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetFiatBerichtstroomDefaultsNewResponse GetFiatBerichtstroomDefaultsNew(GetFiatBerichtstroomDefaultsNewRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatBerichtstroomDefaults", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetFiatBerichtstroomDefaultsResponse GetFiatBerichtstroomDefaults(GetFiatBerichtstroomDefaultsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetWebmanagerAccounts", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetWebmanagerAccountsResponse GetWebmanagerAccounts(GetWebmanagerAccountsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlantByID", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetKlantByIDResponse GetKlantByID(GetKlantByIDRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/ServerIsNotDown", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool ServerIsNotDown(Authenticate myAuth);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichten", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBerichtenResponse GetBerichten(GetBerichtenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtenAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBerichtenAanleveringResponse GetBerichtenAanlevering(GetBerichtenAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtenKlant", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBerichtenKlantResponse GetBerichtenKlant(GetBerichtenKlantRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCertificate", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCertificateResponse GetCertificate(GetCertificateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCertificates", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetCertificatesResponse GetCertificates(GetCertificatesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCounter", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        int GetCounter(int berichtSoortID);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetStatusAaanleveringApps", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetStatusAaanleveringAppsResponse GetStatusAaanleveringApps(GetStatusAaanleveringAppsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlantIDNummers", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetKlantIDNummersResponse GetKlantIDNummers(GetKlantIDNummersRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlanten", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetKlantenResponse GetKlanten(GetKlantenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlantenBerichtSoort", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetKlantenBerichtSoortResponse GetKlantenBerichtSoort(GetKlantenBerichtSoortRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetMachtiging", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetMachtigingResponse GetMachtiging(GetMachtigingRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetServiceKlant", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetServiceKlantResponse GetServiceKlant(GetServiceKlantRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetRenderedDocument", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetRenderedDocumentResponse GetRenderedDocument(GetRenderedDocumentRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetRegistraties", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetRegistratiesResponse GetRegistraties(GetRegistratiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetMachtigingen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetMachtigingenResponse GetMachtigingen(GetMachtigingenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetPersonen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetPersonenResponse GetPersonen(GetPersonenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetPersonenIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetPersonenIntermediairResponse GetPersonenIntermediair(GetPersonenIntermediairRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetStatistieken", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetStatistiekenResponse GetStatistieken(GetStatistiekenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetStatusPeriodeAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool GetStatusPeriodeAanlevering(Authenticate myAuth, string identificatienummer, BerichtSoort berichtsoort, int verslagjaar, System.DateTime periodestart, System.DateTime periodeeind);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/NogTeFiatteren", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        NogTeFiatterenResponse NogTeFiatteren(NogTeFiatterenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/NogTeVerzenden", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        NogTeVerzendenResponse NogTeVerzenden(NogTeVerzendenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendToDigipoort", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SendToDigipoortResponse SendToDigipoort(SendToDigipoortRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringDeadline", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringDeadlineResponse SetAanleveringDeadline(SetAanleveringDeadlineRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringCertificaatNaam", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringCertificaatNaamResponse SetAanleveringCertificaatNaam(SetAanleveringCertificaatNaamRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringAfgehandeld", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringAfgehandeldResponse SetAanleveringAfgehandeld(SetAanleveringAfgehandeldRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringFiatEigenschappen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringFiatEigenschappenResponse SetAanleveringFiatEigenschappen(SetAanleveringFiatEigenschappenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringMetaData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringMetaDataResponse SetAanleveringMetaData(SetAanleveringMetaDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetBerichtAfhandeling", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetBerichtAfhandelingResponse SetBerichtAfhandeling(SetBerichtAfhandelingRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/AddAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        AddAanleveringResponse AddAanlevering(AddAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetFiatBerichtstroomDefault", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetFiatBerichtstroomDefaultResponse SetFiatBerichtstroomDefault(SetFiatBerichtstroomDefaultRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAbonnement", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAbonnementResponse SetAbonnement(SetAbonnementRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/UserAccountChange", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        UserAccountChangeResponse UserAccountChange(UserAccountChangeRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/UploadLogo", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        UploadLogoResponse UploadLogo(UploadLogoRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/UpdateCertificate", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        UpdateCertificateResponse UpdateCertificate(UpdateCertificateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetRegistratie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetRegistratieResponse SetRegistratie(SetRegistratieRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonClassic", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonClassic1 SetPersoon(SetPersoonClassic request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonWithBedrijfsRol", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonWithBedrijfsRol1 SetPersoon1(SetPersoonWithBedrijfsRol request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonBedrijfsRolWithAutorisatieMask", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonBedrijfsRolWithAutorisatieMask1 SetPersoon2(SetPersoonBedrijfsRolWithAutorisatieMask request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetKlantIDNummer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetKlantIDNummerResponse SetKlantIDNummer(SetKlantIDNummerRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetIntermediairMetaData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetIntermediairMetaDataResponse SetIntermediairMetaData(SetIntermediairMetaDataRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetCertificate", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetCertificateResponse SetCertificate(SetCertificateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringPMStatus", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringPMStatusResponse SetAanleveringPMStatus(SetAanleveringPMStatusRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendToBanken", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SendToBankenResponse SendToBanken(SendToBankenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/RenderXBRL", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        RenderXBRLResponse RenderXBRL(RenderXBRLRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/RemoveCertificate", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        RemoveCertificateResponse RemoveCertificate(RemoveCertificateRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/RegisterKlant", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        RegisterKlantResponse RegisterKlant(RegisterKlantRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/RegisterIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        RegisterIntermediairResponse RegisterIntermediair(RegisterIntermediairRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRenderXBRL", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool WebAppRenderXBRL(KlantCredentials KlantCred, int ident);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestActivatie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseActivatie WebAppRequestActivatie(Authenticate myAuth, string activatieparameter, string IPadresAanvraag);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestPasswordReset", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseResetAanvraag WebAppRequestPasswordReset(Authenticate myAuth, string emailAdress, string resetParameter, string IPadresAanvraag);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestUseraccountChange", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseResetAanvraag WebAppRequestUseraccountChange(Authenticate myAuth, string emailAdress, string newEmailAdress, string IPadresAanvraag);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppZend", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool WebAppZend(KlantCredentials Credentials, int AanleverID, string ipAdres);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/Aanmelden", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        AanmeldenResponse Aanmelden(AanmeldenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/AddNewSbrLicentie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        responseCrudSbrLicentie AddNewSbrLicentie(Authenticate myAuth, string bedrijfsNummer, string Naam, string straat, string huisNummer, string postcode, string plaats, string land, string licentieNummer, string achterNaam, string voorNaam, string email, Sexe geslacht);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/BatchRunIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void BatchRunIntermediair(string Licentie);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfUserIsAccountantOrIntermediair", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckIfUserIsAccountantOrIntermediairResponse CheckIfUserIsAccountantOrIntermediair(CheckIfUserIsAccountantOrIntermediairRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfUserIsAccountantOrIntermediairOnEmail", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckIfUserIsAccountantOrIntermediairOnEmailResponse CheckIfUserIsAccountantOrIntermediairOnEmail(CheckIfUserIsAccountantOrIntermediairOnEmailRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfAccountantIsAssigned", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckIfAccountantIsAssignedResponse CheckIfAccountantIsAssigned(CheckIfAccountantIsAssignedRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteSbrLicentie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        responseCrudSbrLicentie DeleteSbrLicentie(string herkomstAanmelding, string licentieNummer);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeletePersoonBedrijfsrol", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        DeletePersoonBedrijfsrolResponse DeletePersoonBedrijfsrol(DeletePersoonBedrijfsrolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAanleverDetail", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAanleverDetailResponse GetAanleverDetail(GetAanleverDetailRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpPersoonId", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBedrijfsRollenOpPersoonId1 GetBedrijfsRollen(GetBedrijfsRollenOpPersoonId request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpBedrijfsNummer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBedrijfsRollenOpBedrijfsNummer1 GetBedrijfsRollen1(GetBedrijfsRollenOpBedrijfsNummer request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpPersoonBedrijfsrolId", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetBedrijfsRollenOpPersoonBedrijfsrolId1 GetBedrijfsRollen2(GetBedrijfsRollenOpPersoonBedrijfsrolId request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/RetrieveBerichtenBIV", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        RetrieveBerichtenBIVResponse RetrieveBerichtenBIV(RetrieveBerichtenBIVRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetRenderedAssuranceVerklaring", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetRenderedAssuranceVerklaringResponse GetRenderedAssuranceVerklaring(GetRenderedAssuranceVerklaringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAssuranceDetachedSignature", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAssuranceDetachedSignatureResponse GetAssuranceDetachedSignature(GetAssuranceDetachedSignatureRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetXbrlAssuranceVerklaring", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetXbrlAssuranceVerklaringResponse GetXbrlAssuranceVerklaring(GetXbrlAssuranceVerklaringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendMailMessageFromArchive", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool SendMailMessageFromArchive(Authenticate myAuth, int MailId);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendNewAccountActiviationMailFromSbrFollowUp", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseSendNewActivation SendNewAccountActiviationMailFromSbrFollowUp(Authenticate myAuth, int persoonId, string extraEmailAdres);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CanStuurActivatieMail", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CanStuurActivatieMailResponse CanStuurActivatieMail(CanStuurActivatieMailRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonPassword", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonPasswordResponse SetPersoonPassword(SetPersoonPasswordRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonPasswordWebApp", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonPasswordWebAppResponse SetPersoonPasswordWebApp(SetPersoonPasswordWebAppRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonBedrijfsRol", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetPersoonBedrijfsRolResponse SetPersoonBedrijfsRol(SetPersoonBedrijfsRolRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestBivOphaalServiceBIV_getBerichtenKenmerk", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        BerichtResultaat[] TestBivOphaalServiceBIV_getBerichtenKenmerk(string kenmerk, System.DateTime tijdstempelVanaf, System.DateTime tijdstempelTot);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestBivOphaalService", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        BerichtLijstResultaat[] TestBivOphaalService(System.DateTime tijdstempelVanaf, System.DateTime tijdstempelTot);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestGetTaxonomy", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string TestGetTaxonomy(string XBRL);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestSendEmail", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void TestSendEmail();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/Test_generateXBRL", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        Test_generateXBRLResponse Test_generateXBRL(Test_generateXBRLRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/Test_generateHTML", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        Test_generateHTMLResponse Test_generateHTML(Test_generateHTMLRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestRendering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TestRenderingResponse TestRendering(TestRenderingRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestGetLanguage", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TestGetLanguageResponse TestGetLanguage(TestGetLanguageRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestSetAanleveringVaststellingsDatum", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TestSetAanleveringVaststellingsDatumResponse TestSetAanleveringVaststellingsDatum(TestSetAanleveringVaststellingsDatumRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestAanlevering_AV", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        TestAanlevering_AVResponse TestAanlevering_AV(TestAanlevering_AVRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CancelAanleveringResponse CancelAanlevering(CancelAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckAssurancePackage", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CheckAssurancePackageResponse CheckAssurancePackage(CheckAssurancePackageRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAdtUsedForAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetAdtUsedForAanleveringResponse GetAdtUsedForAanlevering(GetAdtUsedForAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendNewAccountActiviationMail", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SendNewAccountActiviationMailResponse SendNewAccountActiviationMail(SendNewAccountActiviationMailRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringVaststellingsDatum", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAanleveringVaststellingsDatumResponse SetAanleveringVaststellingsDatum(SetAanleveringVaststellingsDatumRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAssurancePackage", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SetAssurancePackageResponse SetAssurancePackage(SetAssurancePackageRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SubmitSbrReport", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SubmitSbrReportResponse SubmitSbrReport(SubmitSbrReportRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediairOpties", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetIntermediairOptiesResponse GetIntermediairOpties(GetIntermediairOptiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetSbrManagerMelding", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetSbrManagerMeldingResponse GetSbrManagerMelding(GetSbrManagerMeldingRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/sendFiatNotificationIfNeeded", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        sendFiatNotificationIfNeededResponse sendFiatNotificationIfNeeded(sendFiatNotificationIfNeededRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteFiatBerichtstroomDefault", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        DeleteFiatBerichtstroomDefaultResponse DeleteFiatBerichtstroomDefault(DeleteFiatBerichtstroomDefaultRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetDeadlineByXBRL", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetDeadlineByXBRLResponse GetDeadlineByXBRL(GetDeadlineByXBRLRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetUserDeactivatieOmschrijvingen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetUserDeactivatieOmschrijvingenResponse GetUserDeactivatieOmschrijvingen(GetUserDeactivatieOmschrijvingenRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetUserActivaties", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetUserActivatiesResponse GetUserActivaties(GetUserActivatiesRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendToControl", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        SendToControlResponse SendToControl(SendToControlRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppCheckpasswordReset", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseCheckPasswordReset WebAppCheckpasswordReset(Authenticate myAuth, string resetParameter, string IPadresResetAanvraag);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppCheckUserAccountChange", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseCheckPasswordReset WebAppCheckUserAccountChange(Authenticate myAuth, string Activatieparameter, string IPadresChangeAanvraag);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppAfkeurenAccountant", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseFiatteer WebAppAfkeurenAccountant(KlantCredentials Credentials, int Ident, Fiattering Fiat, string Reden, int PersoonId, string IpAdres);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppFiatteer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseFiatteer WebAppFiatteer(KlantCredentials Credentials, int Ident, Fiattering Fiat, string Reden, int PersoonBedrijfsrolId, FiatVerlener fiatVerlener, string IpAdres);

        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/webAppGetBedrijfsRollen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ServicePersoonBedrijfsRol[] webAppGetBedrijfsRollen(KlantCredentials KlantCred);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRemAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        WebAppRemAanleveringResponse WebAppRemAanlevering(WebAppRemAanleveringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanlevering", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ServiceAanlevering WebAppGetAanlevering(KlantCredentials KlantCred, int ident);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetKlanten", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ServiceAdres[] WebAppGetKlanten(KlantCredentials KlantCred);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanleveringMutatieHistorie", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ServiceSbrReportEdit[] WebAppGetAanleveringMutatieHistorie(KlantCredentials KlantCred, int aanleverId);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanleveringen", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ServiceAanlevering[] WebAppGetAanleveringen(KlantCredentials KlantCred, string soort, int Jaar, int Maand, int Dag, WebManagerAanleveringenlijstType lijstType);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppLoginTest", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseLogin WebAppLoginTest(string usernaam, string wachtwoord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppLogin", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ResponseLogin WebAppLogin(Authenticate myAuth, string usernaam, string wachtwoord);
    }
}
