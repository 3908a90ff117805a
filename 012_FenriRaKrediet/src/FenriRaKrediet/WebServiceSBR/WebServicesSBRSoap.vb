Option Strict On
Option Explicit On

' The WebServicesSBR service contract and the message and data types that Reference.vb,
' Reference.KlantEnIntermediair.vb and Reference.CertificaatEnBericht.vb lack, as WebServicesSBRSoapClient uses them.

Namespace FenriRaKrediet.WebServiceSBR

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", ConfigurationName:="WebServiceSBR.WebServicesSBRSoap")>  _
    Public Interface WebServicesSBRSoap

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpBedrijfsNummer", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBedrijfsRollen(ByVal request As GetBedrijfsRollenOpBedrijfsNummer) As GetBedrijfsRollenOpBedrijfsNummer1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpPersoonBedrijfsrolId", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBedrijfsRollen1(ByVal request As GetBedrijfsRollenOpPersoonBedrijfsrolId) As GetBedrijfsRollenOpPersoonBedrijfsrolId1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/RetrieveBerichtenBIV", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function RetrieveBerichtenBIV(ByVal request As RetrieveBerichtenBIVRequest) As RetrieveBerichtenBIVResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetRenderedAssuranceVerklaring", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetRenderedAssuranceVerklaring(ByVal request As GetRenderedAssuranceVerklaringRequest) As GetRenderedAssuranceVerklaringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAssuranceDetachedSignature", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAssuranceDetachedSignature(ByVal request As GetAssuranceDetachedSignatureRequest) As GetAssuranceDetachedSignatureResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetXbrlAssuranceVerklaring", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetXbrlAssuranceVerklaring(ByVal request As GetXbrlAssuranceVerklaringRequest) As GetXbrlAssuranceVerklaringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendMailMessageFromArchive", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendMailMessageFromArchive(ByVal myAuth As Authenticate, ByVal MailId As Integer) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendNewAccountActiviationMailFromSbrFollowUp", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendNewAccountActiviationMailFromSbrFollowUp(ByVal myAuth As Authenticate, ByVal persoonId As Integer, ByVal extraEmailAdres As String) As responseSendNewActivation

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CanStuurActivatieMail", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CanStuurActivatieMail(ByVal request As CanStuurActivatieMailRequest) As CanStuurActivatieMailResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonBedrijfsRol", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetPersoonBedrijfsRol(ByVal request As SetPersoonBedrijfsRolRequest) As SetPersoonBedrijfsRolResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/TestGetAlleStatussenAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function TestGetAlleStatussenAanlevering(ByVal request As TestGetAlleStatussenAanleveringRequest) As TestGetAlleStatussenAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CancelAanlevering(ByVal request As CancelAanleveringRequest) As CancelAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckAssurancePackage", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckAssurancePackage(ByVal request As CheckAssurancePackageRequest) As CheckAssurancePackageResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAdtUsedForAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAdtUsedForAanlevering(ByVal request As GetAdtUsedForAanleveringRequest) As GetAdtUsedForAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendNewAccountActiviationMail", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendNewAccountActiviationMail(ByVal request As SendNewAccountActiviationMailRequest) As SendNewAccountActiviationMailResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringVaststellingsDatum", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringVaststellingsDatum(ByVal request As SetAanleveringVaststellingsDatumRequest) As SetAanleveringVaststellingsDatumResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAssurancePackage", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAssurancePackage(ByVal request As SetAssurancePackageRequest) As SetAssurancePackageResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SubmitSbrReport", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SubmitSbrReport(ByVal request As SubmitSbrReportRequest) As SubmitSbrReportResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediairOpties", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetIntermediairOpties(ByVal request As GetIntermediairOptiesRequest) As GetIntermediairOptiesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetSbrManagerMelding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetSbrManagerMelding(ByVal request As GetSbrManagerMeldingRequest) As GetSbrManagerMeldingResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/sendFiatNotificationIfNeeded", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function sendFiatNotificationIfNeeded(ByVal request As sendFiatNotificationIfNeededRequest) As sendFiatNotificationIfNeededResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteFiatBerichtstroomDefault", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function DeleteFiatBerichtstroomDefault(ByVal request As DeleteFiatBerichtstroomDefaultRequest) As DeleteFiatBerichtstroomDefaultResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetDeadlineByXBRL", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetDeadlineByXBRL(ByVal request As GetDeadlineByXBRLRequest) As GetDeadlineByXBRLResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetUserDeactivatieOmschrijvingen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetUserDeactivatieOmschrijvingen(ByVal request As GetUserDeactivatieOmschrijvingenRequest) As GetUserDeactivatieOmschrijvingenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetUserActivaties", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetUserActivaties(ByVal request As GetUserActivatiesRequest) As GetUserActivatiesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/getUserActivatieReden", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function getUserActivatieReden(ByVal request As getUserActivatieRedenRequest) As getUserActivatieRedenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetDeadlineByIdent", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetDeadlineByIdent(ByVal request As GetDeadlineByIdentRequest) As GetDeadlineByIdentResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckEmailAddressExists", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckEmailAddressExists(ByVal request As CheckEmailAddressExistsRequest) As CheckEmailAddressExistsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatInstellingenNieuweAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetFiatInstellingenNieuweAanlevering(ByVal request As GetFiatInstellingenNieuweAanleveringRequest) As GetFiatInstellingenNieuweAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatBerichtstroomDefaultsNew", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetFiatBerichtstroomDefaultsNew(ByVal request As GetFiatBerichtstroomDefaultsNewRequest) As GetFiatBerichtstroomDefaultsNewResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFiatBerichtstroomDefaults", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetFiatBerichtstroomDefaults(ByVal request As GetFiatBerichtstroomDefaultsRequest) As GetFiatBerichtstroomDefaultsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetWebmanagerAccounts", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetWebmanagerAccounts(ByVal request As GetWebmanagerAccountsRequest) As GetWebmanagerAccountsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlantByID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetKlantByID(ByVal request As GetKlantByIDRequest) As GetKlantByIDResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/ServerIsNotDown", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function ServerIsNotDown(ByVal myAuth As Authenticate) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/BatchRunGeenStatussen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function BatchRunGeenStatussen(ByVal myAuth As Authenticate) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/BatchRun", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Sub BatchRun()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichten", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBerichten(ByVal request As GetBerichtenRequest) As GetBerichtenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtenAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBerichtenAanlevering(ByVal request As GetBerichtenAanleveringRequest) As GetBerichtenAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtenKlant", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBerichtenKlant(ByVal request As GetBerichtenKlantRequest) As GetBerichtenKlantResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCertificate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetCertificate(ByVal request As GetCertificateRequest) As GetCertificateResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCertificates", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetCertificates(ByVal request As GetCertificatesRequest) As GetCertificatesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetCounter", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetCounter(ByVal berichtSoortID As Integer) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetStatusAaanleveringApps(ByVal request As GetStatusAaanleveringAppsRequest) As GetStatusAaanleveringAppsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetKlantIDNummers(ByVal request As GetKlantIDNummersRequest) As GetKlantIDNummersResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetKlanten", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetKlanten(ByVal request As GetKlantenRequest) As GetKlantenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetKlantenBerichtSoort(ByVal request As GetKlantenBerichtSoortRequest) As GetKlantenBerichtSoortResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetMachtiging(ByVal request As GetMachtigingRequest) As GetMachtigingResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetServiceKlant(ByVal request As GetServiceKlantRequest) As GetServiceKlantResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetRenderedDocument(ByVal request As GetRenderedDocumentRequest) As GetRenderedDocumentResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetRegistraties(ByVal request As GetRegistratiesRequest) As GetRegistratiesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetMachtigingen(ByVal request As GetMachtigingenRequest) As GetMachtigingenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetPersonen(ByVal request As GetPersonenRequest) As GetPersonenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetPersonenIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetPersonenIntermediair(ByVal request As GetPersonenIntermediairRequest) As GetPersonenIntermediairResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetStatistieken", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetStatistieken(ByVal request As GetStatistiekenRequest) As GetStatistiekenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetStatusPeriodeAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetStatusPeriodeAanlevering(ByVal myAuth As Authenticate, ByVal identificatienummer As String, ByVal berichtsoort As BerichtSoort, ByVal verslagjaar As Integer, ByVal periodestart As Date, ByVal periodeeind As Date) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/NogTeFiatteren", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function NogTeFiatteren(ByVal request As NogTeFiatterenRequest) As NogTeFiatterenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/NogTeVerzenden", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function NogTeVerzenden(ByVal request As NogTeVerzendenRequest) As NogTeVerzendenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendToDigipoort(ByVal request As SendToDigipoortRequest) As SendToDigipoortResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringDeadline(ByVal request As SetAanleveringDeadlineRequest) As SetAanleveringDeadlineResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringCertificaatNaam(ByVal request As SetAanleveringCertificaatNaamRequest) As SetAanleveringCertificaatNaamResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringAfgehandeld(ByVal request As SetAanleveringAfgehandeldRequest) As SetAanleveringAfgehandeldResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringFiatEigenschappen(ByVal request As SetAanleveringFiatEigenschappenRequest) As SetAanleveringFiatEigenschappenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringMetaData(ByVal request As SetAanleveringMetaDataRequest) As SetAanleveringMetaDataResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetBerichtAfhandeling(ByVal request As SetBerichtAfhandelingRequest) As SetBerichtAfhandelingResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function AddAanlevering(ByVal request As AddAanleveringRequest) As AddAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetFiatBerichtstroomDefault(ByVal request As SetFiatBerichtstroomDefaultRequest) As SetFiatBerichtstroomDefaultResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAbonnement(ByVal request As SetAbonnementRequest) As SetAbonnementResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function UserAccountChange(ByVal request As UserAccountChangeRequest) As UserAccountChangeResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/None", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function UploadLogo(ByVal request As UploadLogoRequest) As UploadLogoResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/UpdateCertificate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function UpdateCertificate(ByVal request As UpdateCertificateRequest) As UpdateCertificateResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetRegistratie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetRegistratie(ByVal request As SetRegistratieRequest) As SetRegistratieResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonPassword", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetPersoonPassword(ByVal request As SetPersoonPasswordRequest) As SetPersoonPasswordResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonClassic", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetPersoon(ByVal request As SetPersoonClassic) As SetPersoonClassic1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonWithBedrijfsRol", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetPersoon1(ByVal request As SetPersoonWithBedrijfsRol) As SetPersoonWithBedrijfsRol1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetPersoonBedrijfsRolWithAutorisatieMask", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetPersoon2(ByVal request As SetPersoonBedrijfsRolWithAutorisatieMask) As SetPersoonBedrijfsRolWithAutorisatieMask1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetKlantIDNummer", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetKlantIDNummer(ByVal request As SetKlantIDNummerRequest) As SetKlantIDNummerResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetIntermediairMetaData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetIntermediairMetaData(ByVal request As SetIntermediairMetaDataRequest) As SetIntermediairMetaDataResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetCertificate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetCertificate(ByVal request As SetCertificateRequest) As SetCertificateResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SetAanleveringPMStatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SetAanleveringPMStatus(ByVal request As SetAanleveringPMStatusRequest) As SetAanleveringPMStatusResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendToBanken", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendToBanken(ByVal request As SendToBankenRequest) As SendToBankenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/RenderXBRL", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function RenderXBRL(ByVal request As RenderXBRLRequest) As RenderXBRLResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/RemoveCertificate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function RemoveCertificate(ByVal request As RemoveCertificateRequest) As RemoveCertificateResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/RegisterKlant", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function RegisterKlant(ByVal request As RegisterKlantRequest) As RegisterKlantResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/RegisterIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function RegisterIntermediair(ByVal request As RegisterIntermediairRequest) As RegisterIntermediairResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/MachtigingOpvoeren", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function MachtigingOpvoeren(ByVal request As MachtigingOpvoerenRequest) As MachtigingOpvoerenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/MachtigingIntrekken", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function MachtigingIntrekken(ByVal request As MachtigingIntrekkenRequest) As MachtigingIntrekkenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/LicenceOK", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function LicenceOK(ByVal request As LicenceOKRequest) As LicenceOKResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetXbrlDocument", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetXbrlDocument(ByVal request As GetXbrlDocumentRequest) As GetXbrlDocumentResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetPersoon", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetPersoon(ByVal request As GetPersoonRequest) As GetPersoonResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetFouteAanleveringen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetFouteAanleveringen(ByVal request As GetFouteAanleveringenRequest) As GetFouteAanleveringenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediairMetaData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetIntermediairMetaData(ByVal request As GetIntermediairMetaDataRequest) As GetIntermediairMetaDataResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetGoedeAanleveringen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetGoedeAanleveringen(ByVal request As GetGoedeAanleveringenRequest) As GetGoedeAanleveringenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CancelIntermediair(ByVal request As CancelIntermediairRequest) As CancelIntermediairResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CancelRegistratie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CancelRegistratie(ByVal request As CancelRegistratieRequest) As CancelRegistratieResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckRegistratie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckRegistratie(ByVal request As CheckRegistratieRequest) As CheckRegistratieResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CountAanleveringenIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CountAanleveringenIntermediair(ByVal berichtSoortID As Integer, ByVal intermediair As String) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CountPersonenIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CountPersonenIntermediair(ByVal LicentieNummer As String) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteKlantIDNummer", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function DeleteKlantIDNummer(ByVal request As DeleteKlantIDNummerRequest) As DeleteKlantIDNummerResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeletePersoon", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function DeletePersoon(ByVal request As DeletePersoonRequest) As DeletePersoonResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/ExtractSBICode", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Sub ExtractSBICode()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/FiatteerAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function FiatteerAanlevering(ByVal request As FiatteerAanleveringRequest) As FiatteerAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GenerateXBRL", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GenerateXBRL(ByVal request As GenerateXBRLRequest) As GenerateXBRLResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAanlevering(ByVal request As GetAanleveringRequest) As GetAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAanleveringen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAanleveringen(ByVal request As GetAanleveringenRequest) As GetAanleveringenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAdres", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAdres(ByVal request As GetAdresRequest) As GetAdresResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAutorisaties", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAutorisaties(ByVal request As GetAutorisatiesRequest) As GetAutorisatiesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetAutorisatiesBasedOnStatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetAutorisaties1(ByVal request As GetAutorisatiesBasedOnStatus) As GetAutorisatiesBasedOnStatus1

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBerichtsoortNamen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBerichtsoortNamen() As String()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/BatchRunIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Sub BatchRunIntermediair(ByVal Licentie As String)

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetIntermediair(ByVal request As GetIntermediairRequest) As GetIntermediairResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/SendToControl", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function SendToControl(ByVal request As SendToControlRequest) As SendToControlResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/StartDailyManagement", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function StartDailyManagement(ByVal myAuth As Authenticate) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppCheckpasswordReset", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppCheckpasswordReset(ByVal myAuth As Authenticate, ByVal resetParameter As String, ByVal IPadresResetAanvraag As String) As ResponseCheckPasswordReset

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppCheckUserAccountChange", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppCheckUserAccountChange(ByVal myAuth As Authenticate, ByVal Activatieparameter As String, ByVal IPadresChangeAanvraag As String) As ResponseCheckPasswordReset

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppAfkeurenAccountant", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppAfkeurenAccountant(ByVal Credentials As KlantCredentials, ByVal Ident As Integer, ByVal Fiat As Fiattering, ByVal Reden As String, ByVal PersoonId As Integer, ByVal IpAdres As String) As ResponseFiatteer

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppFiatteer", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppFiatteer(ByVal Credentials As KlantCredentials, ByVal Ident As Integer, ByVal Fiat As Fiattering, ByVal Reden As String, ByVal PersoonBedrijfsrolId As Integer, ByVal fiatVerlener As FiatVerlener, ByVal IpAdres As String) As ResponseFiatteer

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/webAppGetBedrijfsRollen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function webAppGetBedrijfsRollen(ByVal KlantCred As KlantCredentials) As ServicePersoonBedrijfsRol()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRemAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppRemAanlevering(ByVal request As WebAppRemAanleveringRequest) As WebAppRemAanleveringResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanlevering", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppGetAanlevering(ByVal KlantCred As KlantCredentials, ByVal ident As Integer) As ServiceAanlevering

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetKlanten", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppGetKlanten(ByVal KlantCred As KlantCredentials) As ServiceAdres()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanleveringMutatieHistorie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppGetAanleveringMutatieHistorie(ByVal KlantCred As KlantCredentials, ByVal aanleverId As Integer) As ServiceSbrReportEdit()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppGetAanleveringen", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppGetAanleveringen(ByVal KlantCred As KlantCredentials, ByVal soort As String, ByVal Jaar As Integer, ByVal Maand As Integer, ByVal Dag As Integer, ByVal lijstType As WebManagerAanleveringenlijstType) As ServiceAanlevering()

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppLogin(ByVal myAuth As Authenticate, ByVal usernaam As String, ByVal wachtwoord As String) As ResponseLogin

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRenderXBRL", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppRenderXBRL(ByVal KlantCred As KlantCredentials, ByVal ident As Integer) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestActivatie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppRequestActivatie(ByVal myAuth As Authenticate, ByVal activatieparameter As String, ByVal IPadresAanvraag As String) As ResponseActivatie

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestPasswordReset", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppRequestPasswordReset(ByVal myAuth As Authenticate, ByVal emailAdress As String, ByVal resetParameter As String, ByVal IPadresAanvraag As String) As ResponseResetAanvraag

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppRequestUseraccountChange", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppRequestUseraccountChange(ByVal myAuth As Authenticate, ByVal emailAdress As String, ByVal newEmailAdress As String, ByVal IPadresAanvraag As String) As ResponseResetAanvraag

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/WebAppZend", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function WebAppZend(ByVal Credentials As KlantCredentials, ByVal AanleverID As Integer, ByVal ipAdres As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/Aanmelden", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function Aanmelden(ByVal request As AanmeldenRequest) As AanmeldenResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/AddNewSbrLicentie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function AddNewSbrLicentie(ByVal myAuth As Authenticate, ByVal bedrijfsNummer As String, ByVal Naam As String, ByVal straat As String, ByVal huisNummer As String, ByVal postcode As String, ByVal plaats As String, ByVal land As String, ByVal licentieNummer As String, ByVal achterNaam As String, ByVal voorNaam As String, ByVal email As String, ByVal geslacht As Sexe) As responseCrudSbrLicentie

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfUserIsAccountantOrIntermediair", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckIfUserIsAccountantOrIntermediair(ByVal request As CheckIfUserIsAccountantOrIntermediairRequest) As CheckIfUserIsAccountantOrIntermediairResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfUserIsAccountantOrIntermediairOnEmail", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckIfUserIsAccountantOrIntermediairOnEmail(ByVal request As CheckIfUserIsAccountantOrIntermediairOnEmailRequest) As CheckIfUserIsAccountantOrIntermediairOnEmailResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/CheckIfAccountantIsAssigned", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function CheckIfAccountantIsAssigned(ByVal request As CheckIfAccountantIsAssignedRequest) As CheckIfAccountantIsAssignedResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeleteSbrLicentie", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function DeleteSbrLicentie(ByVal herkomstAanmelding As String, ByVal licentieNummer As String) As responseCrudSbrLicentie

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/DeletePersoonBedrijfsrol", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function DeletePersoonBedrijfsrol(ByVal request As DeletePersoonBedrijfsrolRequest) As DeletePersoonBedrijfsrolResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx/GetBedrijfsRollenOpPersoonId", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=True)>  _
        Function GetBedrijfsRollen2(ByVal request As GetBedrijfsRollenOpPersoonId) As GetBedrijfsRollenOpPersoonId1

    End Interface

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class AanleverResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum AanmeldenError

        FoutGeenError

        FoutOngeldigeCredentials

        GeenToegang_OnlineUser

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Aanmelden", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class AanmeldenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public herkomstAanmelding As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal herkomstAanmelding As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.herkomstAanmelding = herkomstAanmelding
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AanmeldenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class AanmeldenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public AanmeldenResult As AanmeldenError

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AanmeldenResult As AanmeldenError)
            MyBase.New
            Me.AanmeldenResult = AanmeldenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AddAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class AddAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsnummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Entrypoint As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public berichtsoort As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public data As XBRLParameters

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=4)>  _
        Public berichtStatus As BerichtStatus

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsnummer As String, ByVal Entrypoint As String, ByVal berichtsoort As BerichtSoort, ByVal data As XBRLParameters, ByVal berichtStatus As BerichtStatus)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsnummer = bedrijfsnummer
            Me.Entrypoint = Entrypoint
            Me.berichtsoort = berichtsoort
            Me.data = data
            Me.berichtStatus = berichtStatus
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AddAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class AddAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public AddAanleveringResult As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AddAanleveringResult As Integer)
            MyBase.New
            Me.AddAanleveringResult = AddAanleveringResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.FlagsAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum AutorisatieFlags

        Geen = 0

        Raadplegen = 1

        Genereren = 2

        Renderen = 4

        Verzenden = 8

        Fiatteren = 16

        Beheren = 32

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum BerichtSoort

        Alle

        Jaarrekening

        Kredietrapportage

        OBAangifte

        OBAangifteSuppletie

        IntrastatIcp

        AangifteOB

        MuMa

        ' The credit-report kinds, named as clsFuncties.HaalBerichtsoortSBRManager builds them from the destination banks.
        ABNAMRO_kred

        ING_kred

        Rabobank_kred

        Volksbank_kred

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.FlagsAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum BerichtStatus

        Onbekend = 0

        Gegenereerd = 1

        Gerenderd = 2

        Verzonden = 4

        Geannuleerd = 8

    End Enum

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelAanlevering", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-P" +
        "ROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CancelAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Ident = Ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelAanleveringResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-P", IsWrapped:=True)>  _
    Public Class CancelAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices-tp.welralor.nl/OTP-WUS-P", Order:=0)>  _
        Public CancelAanleveringResult As ResponseCancelAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CancelAanleveringResult As ResponseCancelAanlevering)
            MyBase.New
            Me.CancelAanleveringResult = CancelAanleveringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelIntermediair", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CancelIntermediairRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Adres As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Adres As ServiceAdres)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Adres = Adres
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelIntermediairResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CancelIntermediairResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CancelIntermediairResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CancelIntermediairResult As Boolean)
            MyBase.New
            Me.CancelIntermediairResult = CancelIntermediairResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelRegistratie", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CancelRegistratieRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsNummer As String, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsNummer = bedrijfsNummer
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CancelRegistratieResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CancelRegistratieResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CancelRegistratieResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CancelRegistratieResult As Boolean)
            MyBase.New
            Me.CancelRegistratieResult = CancelRegistratieResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CanStuurActivatieMail", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CanStuurActivatieMailRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonId = persoonId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CanStuurActivatieMailResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped:=True)>  _
    Public Class CanStuurActivatieMailResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order:=0)>  _
        Public CanStuurActivatieMailResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CanStuurActivatieMailResult As Boolean)
            MyBase.New
            Me.CanStuurActivatieMailResult = CanStuurActivatieMailResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckAssurancePackage", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CheckAssurancePackageRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public serviceAanleverDetail As ServiceAanleverDetail

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal serviceAanleverDetail As ServiceAanleverDetail)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.serviceAanleverDetail = serviceAanleverDetail
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckAssurancePackageResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckAssurancePackageResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckAssurancePackageResult As ResponseCheckSetAssurancePackage

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckAssurancePackageResult As ResponseCheckSetAssurancePackage)
            MyBase.New
            Me.CheckAssurancePackageResult = CheckAssurancePackageResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckEmailAddressExists", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckEmailAddressExistsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Emailadres As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Emailadres As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Emailadres = Emailadres
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckEmailAddressExistsResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckEmailAddressExistsResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckEmailAddressExistsResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckEmailAddressExistsResult As Boolean)
            MyBase.New
            Me.CheckEmailAddressExistsResult = CheckEmailAddressExistsResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfAccountantIsAssigned", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfAccountantIsAssignedRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfAccountantIsAssignedResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfAccountantIsAssignedResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckIfAccountantIsAssignedResult As ResponseCheckIfAccountantIsAssigned

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckIfAccountantIsAssignedResult As ResponseCheckIfAccountantIsAssigned)
            MyBase.New
            Me.CheckIfAccountantIsAssignedResult = CheckIfAccountantIsAssignedResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfUserIsAccountantOrIntermediairOnEmail", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfUserIsAccountantOrIntermediairOnEmailRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public emailAdress As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal emailAdress As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.emailAdress = emailAdress
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfUserIsAccountantOrIntermediairOnEmailResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfUserIsAccountantOrIntermediairOnEmailResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckIfUserIsAccountantOrIntermediairOnEmailResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckIfUserIsAccountantOrIntermediairOnEmailResult As Boolean)
            MyBase.New
            Me.CheckIfUserIsAccountantOrIntermediairOnEmailResult = CheckIfUserIsAccountantOrIntermediairOnEmailResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfUserIsAccountantOrIntermediair", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfUserIsAccountantOrIntermediairRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonId = persoonId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckIfUserIsAccountantOrIntermediairResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckIfUserIsAccountantOrIntermediairResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckIfUserIsAccountantOrIntermediairResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckIfUserIsAccountantOrIntermediairResult As Boolean)
            MyBase.New
            Me.CheckIfUserIsAccountantOrIntermediairResult = CheckIfUserIsAccountantOrIntermediairResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckRegistratie", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckRegistratieRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsNummer As String, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsNummer = bedrijfsNummer
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckRegistratieResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class CheckRegistratieResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public CheckRegistratieResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal CheckRegistratieResult As Boolean)
            MyBase.New
            Me.CheckRegistratieResult = CheckRegistratieResult
        End Sub

    End Class

    Public Enum DataType

        DataTypeStrings

        DataTypeAmounts

        DataTypePercentages

        DataTypeDates

        DataTypeBooleans

        DataTypeKvKNumbers

        DataTypeRechtsvormen

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeleteFiatBerichtstroomDefault", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class DeleteFiatBerichtstroomDefaultRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public FiatBerichtstroomDefault As ServiceFiatBerichtstroomDefault

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal FiatBerichtstroomDefault As ServiceFiatBerichtstroomDefault)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.FiatBerichtstroomDefault = FiatBerichtstroomDefault
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeleteFiatBerichtstroomDefaultResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeleteFiatBerichtstroomDefaultResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeleteKlantIDNummer", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeleteKlantIDNummerRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantIDNummer As ServiceIdentificatieNummer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantIDNummer As ServiceIdentificatieNummer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantIDNummer = KlantIDNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeleteKlantIDNummerResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeleteKlantIDNummerResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public DeleteKlantIDNummerResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal DeleteKlantIDNummerResult As Boolean)
            MyBase.New
            Me.DeleteKlantIDNummerResult = DeleteKlantIDNummerResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeletePersoonBedrijfsrol", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeletePersoonBedrijfsrolRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonBedrijfsrolId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonBedrijfsrolId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonBedrijfsrolId = persoonBedrijfsrolId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeletePersoonBedrijfsrolResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeletePersoonBedrijfsrolResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public DeletePersoonBedrijfsrolResult As ResponseCreateEditBedrijfsRol

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal DeletePersoonBedrijfsrolResult As ResponseCreateEditBedrijfsRol)
            MyBase.New
            Me.DeletePersoonBedrijfsrolResult = DeletePersoonBedrijfsrolResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeletePersoon", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeletePersoonRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoon As ServicePersoon

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoon As ServicePersoon)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoon = persoon
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeletePersoonResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class DeletePersoonResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FiatteerAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class FiatteerAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public IsFiatBedrijf As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public Fiat As Fiattering

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public Reden As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=4)>  _
        Public PersoonID As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=5)>  _
        Public ipadres As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal IsFiatBedrijf As Boolean, ByVal Fiat As Fiattering, ByVal Reden As String, ByVal PersoonID As Integer, ByVal ipadres As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.IsFiatBedrijf = IsFiatBedrijf
            Me.Fiat = Fiat
            Me.Reden = Reden
            Me.PersoonID = PersoonID
            Me.ipadres = ipadres
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FiatteerAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class FiatteerAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public FiatteerAanleveringResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal FiatteerAanleveringResult As Boolean)
            MyBase.New
            Me.FiatteerAanleveringResult = FiatteerAanleveringResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum Fiattering

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum FiatVerlener

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateXBRL", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GenerateXBRLRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Document As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public Mapping As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public TaxonomyIdentifier As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=4)>  _
        Public IsXBRLInstanceDocument As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=5)>  _
        Public berichtSoort As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=6)>  _
        Public Data As XBRLParameters

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=7)>  _
        Public originalBerichtsoort As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantNummer As String, ByVal Document As String, ByVal Mapping As String, ByVal TaxonomyIdentifier As String, ByVal IsXBRLInstanceDocument As Boolean, ByVal berichtSoort As BerichtSoort, ByVal Data As XBRLParameters, ByVal originalBerichtsoort As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantNummer = KlantNummer
            Me.Document = Document
            Me.Mapping = Mapping
            Me.TaxonomyIdentifier = TaxonomyIdentifier
            Me.IsXBRLInstanceDocument = IsXBRLInstanceDocument
            Me.berichtSoort = berichtSoort
            Me.Data = Data
            Me.originalBerichtsoort = originalBerichtsoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateXBRLResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GenerateXBRLResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GenerateXBRLResult As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GenerateXBRLResult As Integer)
            MyBase.New
            Me.GenerateXBRLResult = GenerateXBRLResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAanleveringen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAanleveringenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public datum As Date

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantNummer As String, ByVal berichtSoort As BerichtSoort, ByVal datum As Date)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantNummer = KlantNummer
            Me.berichtSoort = berichtSoort
            Me.datum = datum
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAanleveringenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAanleveringenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAanleveringenResult() As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAanleveringenResult() As ServiceAanlevering)
            MyBase.New
            Me.GetAanleveringenResult = GetAanleveringenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAanleveringResult As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAanleveringResult As ServiceAanlevering)
            MyBase.New
            Me.GetAanleveringResult = GetAanleveringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAdres", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAdresRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Klantnummer As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Klantnummer As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Klantnummer = Klantnummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAdresResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAdresResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAdresResult As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAdresResult As ServiceAdres)
            MyBase.New
            Me.GetAdresResult = GetAdresResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAdtUsedForAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetAdtUsedForAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAdtUsedForAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAdtUsedForAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAdtUsedForAanleveringResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAdtUsedForAanleveringResult As String)
            MyBase.New
            Me.GetAdtUsedForAanleveringResult = GetAdtUsedForAanleveringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAssuranceDetachedSignature", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-" +
        "PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAssuranceDetachedSignatureRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAssuranceDetachedSignatureResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-", IsWrapped:=True)>  _
    Public Class GetAssuranceDetachedSignatureResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices-tp.welralor.nl/OTP-WUS-", Order:=0)>  _
        Public GetAssuranceDetachedSignatureResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAssuranceDetachedSignatureResult As String)
            MyBase.New
            Me.GetAssuranceDetachedSignatureResult = GetAssuranceDetachedSignatureResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAutorisatiesBasedOnStatus", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAutorisatiesBasedOnStatus

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonBedrijfsrolId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public GetInActieveAutorisaties As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonBedrijfsrolId As Integer, ByVal GetInActieveAutorisaties As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonBedrijfsrolId = persoonBedrijfsrolId
            Me.GetInActieveAutorisaties = GetInActieveAutorisaties
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAutorisatiesBasedOnStatusResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAutorisatiesBasedOnStatus1

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAutorisatiesBasedOnStatusResult() As ServiceAutorisatie

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAutorisatiesBasedOnStatusResult() As ServiceAutorisatie)
            MyBase.New
            Me.GetAutorisatiesBasedOnStatusResult = GetAutorisatiesBasedOnStatusResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAutorisaties", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAutorisatiesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonBedrijfsrolId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonBedrijfsrolId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonBedrijfsrolId = persoonBedrijfsrolId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAutorisatiesResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetAutorisatiesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetAutorisatiesResult() As ServiceAutorisatie

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetAutorisatiesResult() As ServiceAutorisatie)
            MyBase.New
            Me.GetAutorisatiesResult = GetAutorisatiesResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpBedrijfsNummer", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpBedrijfsNummer

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public bedrijfsnummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public bedrijfsRol As ServicePersoonBedrijfsRolType

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public getInActiveRoles As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal licentieNummer As String, ByVal bedrijfsnummer As String, ByVal bedrijfsRol As ServicePersoonBedrijfsRolType, ByVal getInActiveRoles As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.licentieNummer = licentieNummer
            Me.bedrijfsnummer = bedrijfsnummer
            Me.bedrijfsRol = bedrijfsRol
            Me.getInActiveRoles = getInActiveRoles
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpBedrijfsNummerResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpBedrijfsNummer1

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBedrijfsRollenOpBedrijfsNummerResult() As ServicePersoonBedrijfsRol

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBedrijfsRollenOpBedrijfsNummerResult() As ServicePersoonBedrijfsRol)
            MyBase.New
            Me.GetBedrijfsRollenOpBedrijfsNummerResult = GetBedrijfsRollenOpBedrijfsNummerResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpPersoonBedrijfsrolId", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpPersoonBedrijfsrolId

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public bedrijfsRol As ServicePersoonBedrijfsRolType

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public persoonBedrijfsRolId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public getInActiveRoles As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal licentieNummer As String, ByVal bedrijfsRol As ServicePersoonBedrijfsRolType, ByVal persoonBedrijfsRolId As Integer, ByVal getInActiveRoles As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.licentieNummer = licentieNummer
            Me.bedrijfsRol = bedrijfsRol
            Me.persoonBedrijfsRolId = persoonBedrijfsRolId
            Me.getInActiveRoles = getInActiveRoles
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpPersoonBedrijfsrolIdResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpPersoonBedrijfsrolId1

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBedrijfsRollenOpPersoonBedrijfsrolIdResult() As ServicePersoonBedrijfsRol

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBedrijfsRollenOpPersoonBedrijfsrolIdResult() As ServicePersoonBedrijfsRol)
            MyBase.New
            Me.GetBedrijfsRollenOpPersoonBedrijfsrolIdResult = GetBedrijfsRollenOpPersoonBedrijfsrolIdResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpPersoonId", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpPersoonId

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public persoonId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public bedrijfsRol As ServicePersoonBedrijfsRolType

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public getInActiveRoles As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal licentieNummer As String, ByVal persoonId As Integer, ByVal bedrijfsRol As ServicePersoonBedrijfsRolType, ByVal getInActiveRoles As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.licentieNummer = licentieNummer
            Me.persoonId = persoonId
            Me.bedrijfsRol = bedrijfsRol
            Me.getInActiveRoles = getInActiveRoles
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBedrijfsRollenOpPersoonIdResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBedrijfsRollenOpPersoonId1

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBedrijfsRollenOpPersoonIdResult() As ServicePersoonBedrijfsRol

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBedrijfsRollenOpPersoonIdResult() As ServicePersoonBedrijfsRol)
            MyBase.New
            Me.GetBedrijfsRollenOpPersoonIdResult = GetBedrijfsRollenOpPersoonIdResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichtenAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Id As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Id As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Id = Id
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichtenAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBerichtenAanleveringResult() As ServiceBericht

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBerichtenAanleveringResult() As ServiceBericht)
            MyBase.New
            Me.GetBerichtenAanleveringResult = GetBerichtenAanleveringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichtenKlant", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenKlantRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantNummer As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantNummer As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantNummer = KlantNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichtenKlantResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenKlantResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBerichtenKlantResult() As ServiceBericht

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBerichtenKlantResult() As ServiceBericht)
            MyBase.New
            Me.GetBerichtenKlantResult = GetBerichtenKlantResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichten", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public LastTime As Date

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public IncludeAfgehandeld As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal LastTime As Date, ByVal IncludeAfgehandeld As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.LastTime = LastTime
            Me.IncludeAfgehandeld = IncludeAfgehandeld
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetBerichtenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetBerichtenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetBerichtenResult() As ServiceBericht

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetBerichtenResult() As ServiceBericht)
            MyBase.New
            Me.GetBerichtenResult = GetBerichtenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCertificate", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetCertificateRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SoortBericht As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Naam As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal SoortBericht As BerichtSoort, ByVal Naam As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.SoortBericht = SoortBericht
            Me.Naam = Naam
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCertificateResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetCertificateResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetCertificateResult As ServiceCertificaat

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetCertificateResult As ServiceCertificaat)
            MyBase.New
            Me.GetCertificateResult = GetCertificateResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCertificates", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetCertificatesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCertificatesResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetCertificatesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetCertificatesResult() As ServiceCertificaat

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetCertificatesResult() As ServiceCertificaat)
            MyBase.New
            Me.GetCertificatesResult = GetCertificatesResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDeadlineByIdent", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetDeadlineByIdentRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDeadlineByIdentResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetDeadlineByIdentResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public GetDeadlineByIdentResult As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetDeadlineByIdentResult As System.Nullable(Of Date))
            MyBase.New
            Me.GetDeadlineByIdentResult = GetDeadlineByIdentResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDeadlineByXBRL", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetDeadlineByXBRLRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public xbrl As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal xbrl As String, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.xbrl = xbrl
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDeadlineByXBRLResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetDeadlineByXBRLResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public GetDeadlineByXBRLResult As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetDeadlineByXBRLResult As System.Nullable(Of Date))
            MyBase.New
            Me.GetDeadlineByXBRLResult = GetDeadlineByXBRLResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatBerichtstroomDefaultsNew", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatBerichtstroomDefaultsNewRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public fbd As ServiceFiatBerichtstroomDefault

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal fbd As ServiceFiatBerichtstroomDefault)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.fbd = fbd
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatBerichtstroomDefaultsNewResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatBerichtstroomDefaultsNewResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetFiatBerichtstroomDefaultsNewResult As ServiceFiatBerichtstroomDefault

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetFiatBerichtstroomDefaultsNewResult As ServiceFiatBerichtstroomDefault)
            MyBase.New
            Me.GetFiatBerichtstroomDefaultsNewResult = GetFiatBerichtstroomDefaultsNewResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatBerichtstroomDefaults", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatBerichtstroomDefaultsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public klantnummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public licentienummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public isintermediairdefault As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal klantnummer As String, ByVal licentienummer As String, ByVal isintermediairdefault As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.klantnummer = klantnummer
            Me.licentienummer = licentienummer
            Me.isintermediairdefault = isintermediairdefault
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatBerichtstroomDefaultsResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatBerichtstroomDefaultsResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetFiatBerichtstroomDefaultsResult() As ServiceFiatBerichtstroomDefault

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetFiatBerichtstroomDefaultsResult() As ServiceFiatBerichtstroomDefault)
            MyBase.New
            Me.GetFiatBerichtstroomDefaultsResult = GetFiatBerichtstroomDefaultsResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatInstellingenNieuweAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatInstellingenNieuweAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsNummer As String, ByVal licentieNummer As String, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsNummer = bedrijfsNummer
            Me.licentieNummer = licentieNummer
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFiatInstellingenNieuweAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFiatInstellingenNieuweAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetFiatInstellingenNieuweAanleveringResult As FiatEigenschappen

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetFiatInstellingenNieuweAanleveringResult As FiatEigenschappen)
            MyBase.New
            Me.GetFiatInstellingenNieuweAanleveringResult = GetFiatInstellingenNieuweAanleveringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFouteAanleveringen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFouteAanleveringenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal licentieNummer As String, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.licentieNummer = licentieNummer
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFouteAanleveringenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetFouteAanleveringenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetFouteAanleveringenResult() As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetFouteAanleveringenResult() As ServiceAanlevering)
            MyBase.New
            Me.GetFouteAanleveringenResult = GetFouteAanleveringenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetGoedeAanleveringen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetGoedeAanleveringenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Verslagjaar As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public SBICode As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Verslagjaar As Integer, ByVal SBICode As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Verslagjaar = Verslagjaar
            Me.SBICode = SBICode
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetGoedeAanleveringenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetGoedeAanleveringenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetGoedeAanleveringenResult() As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetGoedeAanleveringenResult() As ServiceAanlevering)
            MyBase.New
            Me.GetGoedeAanleveringenResult = GetGoedeAanleveringenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediairMetaData", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairMetaDataRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediairMetaDataResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairMetaDataResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetIntermediairMetaDataResult As ServiceIntermediair

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetIntermediairMetaDataResult As ServiceIntermediair)
            MyBase.New
            Me.GetIntermediairMetaDataResult = GetIntermediairMetaDataResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediairOpties", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairOptiesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediairOptiesResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairOptiesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetIntermediairOptiesResult As IntermediairOpties

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetIntermediairOptiesResult As IntermediairOpties)
            MyBase.New
            Me.GetIntermediairOptiesResult = GetIntermediairOptiesResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediair", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetIntermediairResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetIntermediairResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetIntermediairResult As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetIntermediairResult As ServiceAdres)
            MyBase.New
            Me.GetIntermediairResult = GetIntermediairResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantByID", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantByIDRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Id As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Id As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Id = Id
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantByIDResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantByIDResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetKlantByIDResult As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetKlantByIDResult As ServiceAdres)
            MyBase.New
            Me.GetKlantByIDResult = GetKlantByIDResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantenBerichtSoort", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantenBerichtSoortRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public berichtSoort As BerichtSoort

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal berichtSoort As BerichtSoort)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.berichtSoort = berichtSoort
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantenBerichtSoortResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantenBerichtSoortResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetKlantenBerichtSoortResult() As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetKlantenBerichtSoortResult() As ServiceAdres)
            MyBase.New
            Me.GetKlantenBerichtSoortResult = GetKlantenBerichtSoortResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlanten", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetKlantenResult() As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetKlantenResult() As ServiceAdres)
            MyBase.New
            Me.GetKlantenResult = GetKlantenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantIDNummers", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantIDNummersRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantNummer As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantNummer As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantNummer = KlantNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetKlantIDNummersResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetKlantIDNummersResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetKlantIDNummersResult() As ServiceIdentificatieNummer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetKlantIDNummersResult() As ServiceIdentificatieNummer)
            MyBase.New
            Me.GetKlantIDNummersResult = GetKlantIDNummersResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMachtigingen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetMachtigingenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public VanafJaar As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public TotEnMetJaar As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal VanafJaar As Integer, ByVal TotEnMetJaar As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.VanafJaar = VanafJaar
            Me.TotEnMetJaar = TotEnMetJaar
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMachtigingenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetMachtigingenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetMachtigingenResult() As ServiceMachtigingenRegister

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetMachtigingenResult() As ServiceMachtigingenRegister)
            MyBase.New
            Me.GetMachtigingenResult = GetMachtigingenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMachtiging", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetMachtigingRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Ident = Ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMachtigingResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetMachtigingResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetMachtigingResult As ServiceMachtigingenRegister

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetMachtigingResult As ServiceMachtigingenRegister)
            MyBase.New
            Me.GetMachtigingResult = GetMachtigingResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersonenIntermediair", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersonenIntermediairRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersonenIntermediairResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersonenIntermediairResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetPersonenIntermediairResult() As ServicePersoon

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetPersonenIntermediairResult() As ServicePersoon)
            MyBase.New
            Me.GetPersonenIntermediairResult = GetPersonenIntermediairResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersonen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersonenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public bedrijfsNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public showPassword As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal licentieNummer As String, ByVal bedrijfsNummer As String, ByVal showPassword As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.licentieNummer = licentieNummer
            Me.bedrijfsNummer = bedrijfsNummer
            Me.showPassword = showPassword
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersonenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersonenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetPersonenResult() As ServicePersoon

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetPersonenResult() As ServicePersoon)
            MyBase.New
            Me.GetPersonenResult = GetPersonenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersoon", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersoonRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public PersoonID As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal PersoonID As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.PersoonID = PersoonID
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPersoonResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetPersoonResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetPersoonResult As ServicePersoon

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetPersoonResult As ServicePersoon)
            MyBase.New
            Me.GetPersoonResult = GetPersoonResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistraties", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRegistratiesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsNummer As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsNummer As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsNummer = bedrijfsNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistratiesResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRegistratiesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetRegistratiesResult() As ServiceBedrijvenIntermediair

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetRegistratiesResult() As ServiceBedrijvenIntermediair)
            MyBase.New
            Me.GetRegistratiesResult = GetRegistratiesResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRenderedAssuranceVerklaring", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRenderedAssuranceVerklaringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRenderedAssuranceVerklaringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRenderedAssuranceVerklaringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetRenderedAssuranceVerklaringResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetRenderedAssuranceVerklaringResult As String)
            MyBase.New
            Me.GetRenderedAssuranceVerklaringResult = GetRenderedAssuranceVerklaringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRenderedDocument", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRenderedDocumentRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRenderedDocumentResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetRenderedDocumentResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetRenderedDocumentResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetRenderedDocumentResult As String)
            MyBase.New
            Me.GetRenderedDocumentResult = GetRenderedDocumentResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSbrManagerMelding", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetSbrManagerMeldingRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public sbrManagerMelding As SbrManagerMeldingen

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal sbrManagerMelding As SbrManagerMeldingen)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.sbrManagerMelding = sbrManagerMelding
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSbrManagerMeldingResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetSbrManagerMeldingResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetSbrManagerMeldingResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetSbrManagerMeldingResult As String)
            MyBase.New
            Me.GetSbrManagerMeldingResult = GetSbrManagerMeldingResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetServiceKlant", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetServiceKlantRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public BedrijfsNummer As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal BedrijfsNummer As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.BedrijfsNummer = BedrijfsNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetServiceKlantResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetServiceKlantResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetServiceKlantResult As ServiceKlant

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetServiceKlantResult As ServiceKlant)
            MyBase.New
            Me.GetServiceKlantResult = GetServiceKlantResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStatistieken", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetStatistiekenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStatistiekenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetStatistiekenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetStatistiekenResult() As ServiceStatistieken

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetStatistiekenResult() As ServiceStatistieken)
            MyBase.New
            Me.GetStatistiekenResult = GetStatistiekenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStatusAaanleveringApps", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetStatusAaanleveringAppsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SecretKey As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public LicentieNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public BerichtSrt As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public BedrijfsNr As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=4)>  _
        Public verslagjaar As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public PeriodeStart As System.Nullable(Of Date)

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public eindePeriode As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal SecretKey As String, ByVal LicentieNummer As String, ByVal BerichtSrt As BerichtSoort, ByVal BedrijfsNr As Integer, ByVal verslagjaar As Integer, ByVal PeriodeStart As System.Nullable(Of Date), ByVal eindePeriode As System.Nullable(Of Date))
            MyBase.New
            Me.Authenticate = Authenticate
            Me.SecretKey = SecretKey
            Me.LicentieNummer = LicentieNummer
            Me.BerichtSrt = BerichtSrt
            Me.BedrijfsNr = BedrijfsNr
            Me.verslagjaar = verslagjaar
            Me.PeriodeStart = PeriodeStart
            Me.eindePeriode = eindePeriode
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStatusAaanleveringAppsResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetStatusAaanleveringAppsResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetStatusAaanleveringAppsResult As response

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetStatusAaanleveringAppsResult As response)
            MyBase.New
            Me.GetStatusAaanleveringAppsResult = GetStatusAaanleveringAppsResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getUserActivatieReden", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class getUserActivatieRedenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public number As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal number As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.number = number
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getUserActivatieRedenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class getUserActivatieRedenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public getUserActivatieRedenResult As UserActivatieReden

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal getUserActivatieRedenResult As UserActivatieReden)
            MyBase.New
            Me.getUserActivatieRedenResult = getUserActivatieRedenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetUserActivaties", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetUserActivatiesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public PersoonId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal PersoonId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.PersoonId = PersoonId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetUserActivatiesResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetUserActivatiesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetUserActivatiesResult() As ServiceUserActivatie

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetUserActivatiesResult() As ServiceUserActivatie)
            MyBase.New
            Me.GetUserActivatiesResult = GetUserActivatiesResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetUserDeactivatieOmschrijvingen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetUserDeactivatieOmschrijvingenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetUserDeactivatieOmschrijvingenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetUserDeactivatieOmschrijvingenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetUserDeactivatieOmschrijvingenResult() As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetUserDeactivatieOmschrijvingenResult() As String)
            MyBase.New
            Me.GetUserDeactivatieOmschrijvingenResult = GetUserDeactivatieOmschrijvingenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetWebmanagerAccounts", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetWebmanagerAccountsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetWebmanagerAccountsResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetWebmanagerAccountsResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetWebmanagerAccountsResult() As ServiceListWebManagerAccount

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetWebmanagerAccountsResult() As ServiceListWebManagerAccount)
            MyBase.New
            Me.GetWebmanagerAccountsResult = GetWebmanagerAccountsResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetXbrlAssuranceVerklaring", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetXbrlAssuranceVerklaringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetXbrlAssuranceVerklaringResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped:=True)>  _
    Public Class GetXbrlAssuranceVerklaringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order:=0)>  _
        Public GetXbrlAssuranceVerklaringResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetXbrlAssuranceVerklaringResult As String)
            MyBase.New
            Me.GetXbrlAssuranceVerklaringResult = GetXbrlAssuranceVerklaringResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetXbrlDocument", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetXbrlDocumentRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetXbrlDocumentResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class GetXbrlDocumentResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public GetXbrlDocumentResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetXbrlDocumentResult As String)
            MyBase.New
            Me.GetXbrlDocumentResult = GetXbrlDocumentResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum IdentificatieType

        Ongedefinieerd

        KVK_Nummer

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class IntermediairOpties
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LicenceOK", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class LicenceOKRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public licentie As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public password As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal licentie As String, ByVal password As String)
            MyBase.New
            Me.licentie = licentie
            Me.password = password
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LicenceOKResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class LicenceOKResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public LicenceOKResult As System.Nullable(Of Boolean)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal LicenceOKResult As System.Nullable(Of Boolean))
            MyBase.New
            Me.LicenceOKResult = LicenceOKResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum MachtigingDienst

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="MachtigingIntrekken", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class MachtigingIntrekkenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KvKVertegenwoordigde As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Dienst As MachtigingDienst

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public Jaar As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KvKVertegenwoordigde As String, ByVal Dienst As MachtigingDienst, ByVal Jaar As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KvKVertegenwoordigde = KvKVertegenwoordigde
            Me.Dienst = Dienst
            Me.Jaar = Jaar
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="MachtigingIntrekkenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class MachtigingIntrekkenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public MachtigingIntrekkenResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal MachtigingIntrekkenResult As Boolean)
            MyBase.New
            Me.MachtigingIntrekkenResult = MachtigingIntrekkenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="MachtigingOpvoeren", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class MachtigingOpvoerenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KvKVertegenwoordigde As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Dienst As MachtigingDienst

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public Jaar As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KvKVertegenwoordigde As String, ByVal Dienst As MachtigingDienst, ByVal Jaar As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KvKVertegenwoordigde = KvKVertegenwoordigde
            Me.Dienst = Dienst
            Me.Jaar = Jaar
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="MachtigingOpvoerenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class MachtigingOpvoerenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public MachtigingOpvoerenResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal MachtigingOpvoerenResult As Boolean)
            MyBase.New
            Me.MachtigingOpvoerenResult = MachtigingOpvoerenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="NogTeFiatteren", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class NogTeFiatterenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="NogTeFiatterenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class NogTeFiatterenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public NogTeFiatterenResult() As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal NogTeFiatterenResult() As ServiceAanlevering)
            MyBase.New
            Me.NogTeFiatterenResult = NogTeFiatterenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="NogTeVerzenden", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class NogTeVerzendenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate)
            MyBase.New
            Me.Authenticate = Authenticate
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="NogTeVerzendenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class NogTeVerzendenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public NogTeVerzendenResult() As ServiceAanlevering

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal NogTeVerzendenResult() As ServiceAanlevering)
            MyBase.New
            Me.NogTeVerzendenResult = NogTeVerzendenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterIntermediair", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RegisterIntermediairRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Adres As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Adres As ServiceAdres)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Adres = Adres
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterIntermediairResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RegisterIntermediairResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public RegisterIntermediairResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal RegisterIntermediairResult As Boolean)
            MyBase.New
            Me.RegisterIntermediairResult = RegisterIntermediairResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterKlant", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RegisterKlantRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Bedrijf As ServiceKlant

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Adres As ServiceAdres

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Bedrijf As ServiceKlant, ByVal Adres As ServiceAdres)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Bedrijf = Bedrijf
            Me.Adres = Adres
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterKlantResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RegisterKlantResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public RegisterKlantResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal RegisterKlantResult As Boolean)
            MyBase.New
            Me.RegisterKlantResult = RegisterKlantResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RemoveCertificate", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RemoveCertificateRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public serviceCertificaat As ServiceCertificaat

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal serviceCertificaat As ServiceCertificaat)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.serviceCertificaat = serviceCertificaat
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RemoveCertificateResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RemoveCertificateResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public RemoveCertificateResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal RemoveCertificateResult As Boolean)
            MyBase.New
            Me.RemoveCertificateResult = RemoveCertificateResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RenderXBRL", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RenderXBRLRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RenderXBRLResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RenderXBRLResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public RenderXBRLResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal RenderXBRLResult As Boolean)
            MyBase.New
            Me.RenderXBRLResult = RenderXBRLResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseCancelAanlevering
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    Public Enum ResponseCheckIfAccountantIsAssigned

        [Error]

        EmailAddressAssignedToAccountant

    End Enum

    Public Enum ResponseCheckSetAssurancePackage

        Success

        CheckFailedDetachedSignatureNotAvailable

        CheckFailedDetachedSignatureInvalidFilename

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseCreateEditBedrijfsRol
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseLogin
        Implements System.ComponentModel.INotifyPropertyChanged

        Private validLoginField As Boolean

        Private foutomschrijvingField As String

        Private licentieNummerField As String

        Private persoonIDField As Integer

        Private iPadresAanvraagField As String

        Private isIntermediairField As Boolean

        Private isAccountantField As Boolean

        Private useIntermediairLogoField As Boolean

        Private logoUrlField As String

        Private persoonBedrijfsRollenField() As ServicePersoonBedrijfsRol

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ValidLogin() As Boolean
            Get
                Return Me.validLoginField
            End Get
            Set
                Me.validLoginField = value
                Me.RaisePropertyChanged("ValidLogin")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Foutomschrijving() As String
            Get
                Return Me.foutomschrijvingField
            End Get
            Set
                Me.foutomschrijvingField = value
                Me.RaisePropertyChanged("Foutomschrijving")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property PersoonID() As Integer
            Get
                Return Me.persoonIDField
            End Get
            Set
                Me.persoonIDField = value
                Me.RaisePropertyChanged("PersoonID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property IPadresAanvraag() As String
            Get
                Return Me.iPadresAanvraagField
            End Get
            Set
                Me.iPadresAanvraagField = value
                Me.RaisePropertyChanged("IPadresAanvraag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property IsIntermediair() As Boolean
            Get
                Return Me.isIntermediairField
            End Get
            Set
                Me.isIntermediairField = value
                Me.RaisePropertyChanged("IsIntermediair")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property IsAccountant() As Boolean
            Get
                Return Me.isAccountantField
            End Get
            Set
                Me.isAccountantField = value
                Me.RaisePropertyChanged("IsAccountant")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property UseIntermediairLogo() As Boolean
            Get
                Return Me.useIntermediairLogoField
            End Get
            Set
                Me.useIntermediairLogoField = value
                Me.RaisePropertyChanged("UseIntermediairLogo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property LogoUrl() As String
            Get
                Return Me.logoUrlField
            End Get
            Set
                Me.logoUrlField = value
                Me.RaisePropertyChanged("LogoUrl")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=9)>  _
        Public Property persoonBedrijfsRollen() As ServicePersoonBedrijfsRol()
            Get
                Return Me.persoonBedrijfsRollenField
            End Get
            Set
                Me.persoonBedrijfsRollenField = value
                Me.RaisePropertyChanged("persoonBedrijfsRollen")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseSendNewActivation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseSetAanleveringVaststellingsDatum
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RetrieveBerichtenBIV", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RetrieveBerichtenBIVRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public IncludeAfgehandeld As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public berichtSoort As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public optionalDatefrom As System.Nullable(Of Date)

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public optionalDateTo As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal IncludeAfgehandeld As Boolean, ByVal berichtSoort As BerichtSoort, ByVal optionalDatefrom As System.Nullable(Of Date), ByVal optionalDateTo As System.Nullable(Of Date))
            MyBase.New
            Me.Authenticate = Authenticate
            Me.IncludeAfgehandeld = IncludeAfgehandeld
            Me.berichtSoort = berichtSoort
            Me.optionalDatefrom = optionalDatefrom
            Me.optionalDateTo = optionalDateTo
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RetrieveBerichtenBIVResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class RetrieveBerichtenBIVResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public RetrieveBerichtenBIVResult As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal RetrieveBerichtenBIVResult As Integer)
            MyBase.New
            Me.RetrieveBerichtenBIVResult = RetrieveBerichtenBIVResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum SbrManagerMeldingen

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    Public Enum SbrReportSubmitStatus

        Success

        [Error]

        NotAcceptable

        NotAcceptableBecauseIntermediairFood

        NotAcceptableForSoort

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="sendFiatNotificationIfNeeded", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class sendFiatNotificationIfNeededRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public IDENT As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal IDENT As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.IDENT = IDENT
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="sendFiatNotificationIfNeededResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class sendFiatNotificationIfNeededResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public sendFiatNotificationIfNeededResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal sendFiatNotificationIfNeededResult As String)
            MyBase.New
            Me.sendFiatNotificationIfNeededResult = sendFiatNotificationIfNeededResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendNewAccountActiviationMail", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SendNewAccountActiviationMailRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonId As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonId As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonId = persoonId
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendNewAccountActiviationMailResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendNewAccountActiviationMailResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SendNewAccountActiviationMailResult As ResponseSendNewActivation

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SendNewAccountActiviationMailResult As ResponseSendNewActivation)
            MyBase.New
            Me.SendNewAccountActiviationMailResult = SendNewAccountActiviationMailResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToBanken", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToBankenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToBankenResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToBankenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SendToBankenResult As AanleverResponse

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SendToBankenResult As AanleverResponse)
            MyBase.New
            Me.SendToBankenResult = SendToBankenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToControl", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToControlRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToControlResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToControlResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SendToControlResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SendToControlResult As Boolean)
            MyBase.New
            Me.SendToControlResult = SendToControlResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToDigipoort", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToDigipoortRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendToDigipoortResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SendToDigipoortResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SendToDigipoortResult As AanleverResponse

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SendToDigipoortResult As AanleverResponse)
            MyBase.New
            Me.SendToDigipoortResult = SendToDigipoortResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceAanleverDetail
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private renderedDataField As String

        Private assuranceSignedInstanceXbrlField As String

        Private assuranceVerklaringXbrlField As String

        Private assuranceVerklaringRenderedField As String

        Private assuranceDetachedSignatureField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RenderedData() As String
            Get
                Return Me.renderedDataField
            End Get
            Set
                Me.renderedDataField = value
                Me.RaisePropertyChanged("RenderedData")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property AssuranceSignedInstanceXbrl() As String
            Get
                Return Me.assuranceSignedInstanceXbrlField
            End Get
            Set
                Me.assuranceSignedInstanceXbrlField = value
                Me.RaisePropertyChanged("AssuranceSignedInstanceXbrl")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AssuranceVerklaringXbrl() As String
            Get
                Return Me.assuranceVerklaringXbrlField
            End Get
            Set
                Me.assuranceVerklaringXbrlField = value
                Me.RaisePropertyChanged("AssuranceVerklaringXbrl")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property AssuranceVerklaringRendered() As String
            Get
                Return Me.assuranceVerklaringRenderedField
            End Get
            Set
                Me.assuranceVerklaringRenderedField = value
                Me.RaisePropertyChanged("AssuranceVerklaringRendered")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property AssuranceDetachedSignature() As String
            Get
                Return Me.assuranceDetachedSignatureField
            End Get
            Set
                Me.assuranceDetachedSignatureField = value
                Me.RaisePropertyChanged("AssuranceDetachedSignature")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceAanlevering
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private identField As Integer

        Private klantNummerField As String

        Private berichtSoortField As BerichtSoort

        Private verslagjaarField As Integer

        Private tijdvakField As System.Nullable(Of Integer)

        Private fiatteringBedrijfField As Boolean

        Private fiatteringIntermediairField As Boolean

        Private concernedDataField As String

        Private renderedDataField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Ident() As Integer
            Get
                Return Me.identField
            End Get
            Set
                Me.identField = value
                Me.RaisePropertyChanged("Ident")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BerichtSoort() As BerichtSoort
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Verslagjaar() As Integer
            Get
                Return Me.verslagjaarField
            End Get
            Set
                Me.verslagjaarField = value
                Me.RaisePropertyChanged("Verslagjaar")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)>  _
        Public Property Tijdvak() As System.Nullable(Of Integer)
            Get
                Return Me.tijdvakField
            End Get
            Set
                Me.tijdvakField = value
                Me.RaisePropertyChanged("Tijdvak")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property FiatteringBedrijf() As Boolean
            Get
                Return Me.fiatteringBedrijfField
            End Get
            Set
                Me.fiatteringBedrijfField = value
                Me.RaisePropertyChanged("FiatteringBedrijf")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property FiatteringIntermediair() As Boolean
            Get
                Return Me.fiatteringIntermediairField
            End Get
            Set
                Me.fiatteringIntermediairField = value
                Me.RaisePropertyChanged("FiatteringIntermediair")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property ConcernedData() As String
            Get
                Return Me.concernedDataField
            End Get
            Set
                Me.concernedDataField = value
                Me.RaisePropertyChanged("ConcernedData")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property RenderedData() As String
            Get
                Return Me.renderedDataField
            End Get
            Set
                Me.renderedDataField = value
                Me.RaisePropertyChanged("RenderedData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceAutorisatie
        Implements System.ComponentModel.INotifyPropertyChanged

        Private licentieNummerField As String

        Private persoonBedrijfsRolIDField As Integer

        Private berichtSoortField As String

        Private autorisatieField As AutorisatieFlags

        Private renderenField As Boolean

        Private genererenField As Boolean

        Private fiatterenField As Boolean

        Private beherenField As Boolean

        Private raadplegenField As Boolean

        Private verzendenField As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PersoonBedrijfsRolID() As Integer
            Get
                Return Me.persoonBedrijfsRolIDField
            End Get
            Set
                Me.persoonBedrijfsRolIDField = value
                Me.RaisePropertyChanged("PersoonBedrijfsRolID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BerichtSoort() As String
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Autorisatie() As AutorisatieFlags
            Get
                Return Me.autorisatieField
            End Get
            Set
                Me.autorisatieField = value
                Me.RaisePropertyChanged("Autorisatie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Renderen() As Boolean
            Get
                Return Me.renderenField
            End Get
            Set
                Me.renderenField = value
                Me.RaisePropertyChanged("Renderen")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Genereren() As Boolean
            Get
                Return Me.genererenField
            End Get
            Set
                Me.genererenField = value
                Me.RaisePropertyChanged("Genereren")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Fiatteren() As Boolean
            Get
                Return Me.fiatterenField
            End Get
            Set
                Me.fiatterenField = value
                Me.RaisePropertyChanged("Fiatteren")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Beheren() As Boolean
            Get
                Return Me.beherenField
            End Get
            Set
                Me.beherenField = value
                Me.RaisePropertyChanged("Beheren")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property Raadplegen() As Boolean
            Get
                Return Me.raadplegenField
            End Get
            Set
                Me.raadplegenField = value
                Me.RaisePropertyChanged("Raadplegen")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property Verzenden() As Boolean
            Get
                Return Me.verzendenField
            End Get
            Set
                Me.verzendenField = value
                Me.RaisePropertyChanged("Verzenden")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceBedrijvenIntermediair
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private licentieNummerField As String

        Private klantNummerField As String

        Private berichtSoortField As String

        Private pMRecordRelatieIdField As System.Nullable(Of Integer)

        Private datumEersteDagField As Date

        Private datumLaatsteDagField As System.Nullable(Of Date)

        Private testField As System.Nullable(Of Boolean)

        Private datumWijzigingField As System.Nullable(Of Date)

        Private fiatKlantField As System.Nullable(Of Boolean)

        Private fiatIntermediairField As System.Nullable(Of Boolean)

        Private fiatGelijkTijdigField As System.Nullable(Of Boolean)

        Private fiatHerinneringNaarKlantVanafDagField As System.Nullable(Of Integer)

        Private fiatHerinneringNaarIntermediairVanafDagField As System.Nullable(Of Integer)

        Private redenWijzigingField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BerichtSoort() As String
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)>  _
        Public Property PMRecordRelatieId() As System.Nullable(Of Integer)
            Get
                Return Me.pMRecordRelatieIdField
            End Get
            Set
                Me.pMRecordRelatieIdField = value
                Me.RaisePropertyChanged("PMRecordRelatieId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property DatumEersteDag() As Date
            Get
                Return Me.datumEersteDagField
            End Get
            Set
                Me.datumEersteDagField = value
                Me.RaisePropertyChanged("DatumEersteDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)>  _
        Public Property DatumLaatsteDag() As System.Nullable(Of Date)
            Get
                Return Me.datumLaatsteDagField
            End Get
            Set
                Me.datumLaatsteDagField = value
                Me.RaisePropertyChanged("DatumLaatsteDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)>  _
        Public Property Test() As System.Nullable(Of Boolean)
            Get
                Return Me.testField
            End Get
            Set
                Me.testField = value
                Me.RaisePropertyChanged("Test")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)>  _
        Public Property DatumWijziging() As System.Nullable(Of Date)
            Get
                Return Me.datumWijzigingField
            End Get
            Set
                Me.datumWijzigingField = value
                Me.RaisePropertyChanged("DatumWijziging")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)>  _
        Public Property FiatKlant() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatKlantField
            End Get
            Set
                Me.fiatKlantField = value
                Me.RaisePropertyChanged("FiatKlant")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=9)>  _
        Public Property FiatIntermediair() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatIntermediairField
            End Get
            Set
                Me.fiatIntermediairField = value
                Me.RaisePropertyChanged("FiatIntermediair")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=10)>  _
        Public Property FiatGelijkTijdig() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatGelijkTijdigField
            End Get
            Set
                Me.fiatGelijkTijdigField = value
                Me.RaisePropertyChanged("FiatGelijkTijdig")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)>  _
        Public Property FiatHerinneringNaarKlantVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarKlantVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarKlantVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)>  _
        Public Property FiatHerinneringNaarIntermediairVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarIntermediairVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarIntermediairVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property RedenWijziging() As String
            Get
                Return Me.redenWijzigingField
            End Get
            Set
                Me.redenWijzigingField = value
                Me.RaisePropertyChanged("RedenWijziging")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceFiatBerichtstroomDefault
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As Integer

        Private licentieNummerField As String

        Private bedrijfsNummerField As String

        Private berichtSoortField As String

        Private fiatKlantField As Boolean

        Private fiatIntermediairField As Boolean

        Private fiatGelijkTijdigField As Boolean

        Private fiatHerinneringNaarKlantVanafDagField As System.Nullable(Of Integer)

        Private fiatHerinneringNaarIntermediairVanafDagField As System.Nullable(Of Integer)

        Private isIntermediairDefaultField As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BedrijfsNummer() As String
            Get
                Return Me.bedrijfsNummerField
            End Get
            Set
                Me.bedrijfsNummerField = value
                Me.RaisePropertyChanged("BedrijfsNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BerichtSoort() As String
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property FiatKlant() As Boolean
            Get
                Return Me.fiatKlantField
            End Get
            Set
                Me.fiatKlantField = value
                Me.RaisePropertyChanged("FiatKlant")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property FiatIntermediair() As Boolean
            Get
                Return Me.fiatIntermediairField
            End Get
            Set
                Me.fiatIntermediairField = value
                Me.RaisePropertyChanged("FiatIntermediair")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property FiatGelijkTijdig() As Boolean
            Get
                Return Me.fiatGelijkTijdigField
            End Get
            Set
                Me.fiatGelijkTijdigField = value
                Me.RaisePropertyChanged("FiatGelijkTijdig")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)>  _
        Public Property FiatHerinneringNaarKlantVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarKlantVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarKlantVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)>  _
        Public Property FiatHerinneringNaarIntermediairVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarIntermediairVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarIntermediairVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property IsIntermediairDefault() As Boolean
            Get
                Return Me.isIntermediairDefaultField
            End Get
            Set
                Me.isIntermediairDefaultField = value
                Me.RaisePropertyChanged("IsIntermediairDefault")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceIdentificatieNummer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private klantNummerField As String

        Private identificatieTypeField As IdentificatieType

        Private identificatieNummerField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IdentificatieType() As IdentificatieType
            Get
                Return Me.identificatieTypeField
            End Get
            Set
                Me.identificatieTypeField = value
                Me.RaisePropertyChanged("IdentificatieType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IdentificatieNummer() As String
            Get
                Return Me.identificatieNummerField
            End Get
            Set
                Me.identificatieNummerField = value
                Me.RaisePropertyChanged("IdentificatieNummer")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceKlant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private klantNummerField As String

        Private aangemaaktOpField As System.Nullable(Of Date)

        Private aangemaaktDoorField As String

        Private gewijzigdOpField As System.Nullable(Of Date)

        Private gewijzigdDoorField As String

        Private redenWijzigingField As String

        Private vervallenOpField As System.Nullable(Of Date)

        Private vervallenDoorField As String

        Private redenVervallenField As String

        Private fiatKlantUitschakelenField As System.Nullable(Of Boolean)

        Private fiatDoNotUseDefaultsField As System.Nullable(Of Boolean)

        Private fiatKlantField As System.Nullable(Of Boolean)

        Private fiatIntermediairField As System.Nullable(Of Boolean)

        Private fiatGelijkTijdigField As System.Nullable(Of Boolean)

        Private fiatHerinneringNaarKlantVanafDagField As System.Nullable(Of Integer)

        Private fiatHerinneringNaarIntermediairVanafDagField As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)>  _
        Public Property AangemaaktOp() As System.Nullable(Of Date)
            Get
                Return Me.aangemaaktOpField
            End Get
            Set
                Me.aangemaaktOpField = value
                Me.RaisePropertyChanged("AangemaaktOp")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AangemaaktDoor() As String
            Get
                Return Me.aangemaaktDoorField
            End Get
            Set
                Me.aangemaaktDoorField = value
                Me.RaisePropertyChanged("AangemaaktDoor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)>  _
        Public Property GewijzigdOp() As System.Nullable(Of Date)
            Get
                Return Me.gewijzigdOpField
            End Get
            Set
                Me.gewijzigdOpField = value
                Me.RaisePropertyChanged("GewijzigdOp")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property GewijzigdDoor() As String
            Get
                Return Me.gewijzigdDoorField
            End Get
            Set
                Me.gewijzigdDoorField = value
                Me.RaisePropertyChanged("GewijzigdDoor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property RedenWijziging() As String
            Get
                Return Me.redenWijzigingField
            End Get
            Set
                Me.redenWijzigingField = value
                Me.RaisePropertyChanged("RedenWijziging")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)>  _
        Public Property VervallenOp() As System.Nullable(Of Date)
            Get
                Return Me.vervallenOpField
            End Get
            Set
                Me.vervallenOpField = value
                Me.RaisePropertyChanged("VervallenOp")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property VervallenDoor() As String
            Get
                Return Me.vervallenDoorField
            End Get
            Set
                Me.vervallenDoorField = value
                Me.RaisePropertyChanged("VervallenDoor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property RedenVervallen() As String
            Get
                Return Me.redenVervallenField
            End Get
            Set
                Me.redenVervallenField = value
                Me.RaisePropertyChanged("RedenVervallen")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=9)>  _
        Public Property FiatKlantUitschakelen() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatKlantUitschakelenField
            End Get
            Set
                Me.fiatKlantUitschakelenField = value
                Me.RaisePropertyChanged("FiatKlantUitschakelen")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=10)>  _
        Public Property FiatDoNotUseDefaults() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatDoNotUseDefaultsField
            End Get
            Set
                Me.fiatDoNotUseDefaultsField = value
                Me.RaisePropertyChanged("FiatDoNotUseDefaults")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)>  _
        Public Property FiatKlant() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatKlantField
            End Get
            Set
                Me.fiatKlantField = value
                Me.RaisePropertyChanged("FiatKlant")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)>  _
        Public Property FiatIntermediair() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatIntermediairField
            End Get
            Set
                Me.fiatIntermediairField = value
                Me.RaisePropertyChanged("FiatIntermediair")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=13)>  _
        Public Property FiatGelijkTijdig() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatGelijkTijdigField
            End Get
            Set
                Me.fiatGelijkTijdigField = value
                Me.RaisePropertyChanged("FiatGelijkTijdig")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=14)>  _
        Public Property FiatHerinneringNaarKlantVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarKlantVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarKlantVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=15)>  _
        Public Property FiatHerinneringNaarIntermediairVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarIntermediairVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarIntermediairVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceMachtigingenRegister
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServicePersoon
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private persoonIdField As Integer

        Private roepnaamField As String

        Private naamField As String

        Private eMailField As String

        Private wachtwoordField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PersoonId() As Integer
            Get
                Return Me.persoonIdField
            End Get
            Set
                Me.persoonIdField = value
                Me.RaisePropertyChanged("PersoonId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Roepnaam() As String
            Get
                Return Me.roepnaamField
            End Get
            Set
                Me.roepnaamField = value
                Me.RaisePropertyChanged("Roepnaam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                Me.naamField = value
                Me.RaisePropertyChanged("Naam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property EMail() As String
            Get
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
                Me.RaisePropertyChanged("EMail")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Wachtwoord() As String
            Get
                Return Me.wachtwoordField
            End Get
            Set
                Me.wachtwoordField = value
                Me.RaisePropertyChanged("Wachtwoord")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServicePersoonBedrijfsRol
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As Integer

        Private licentienummerField As String

        Private licentieHouderNaamField As String

        Private licentieHouderVestigingsPlaatsField As String

        Private bedrijfsnummerField As String

        Private bedrijfsnaamField As String

        Private plaatsField As String

        Private persoonIDField As Integer

        Private persoonField As ServicePersoon

        Private bedrijfsrolTypeField As ServicePersoonBedrijfsRolType

        Private bedrijfsrolTypeOmschrijvingField As String

        Private functieField As String

        Private isBeheerderField As Boolean

        Private actiefField As Boolean

        Private startdatumField As Date

        Private einddatumField As System.Nullable(Of Date)

        Private aangemaaktDoorBedrijfsRolIdField As System.Nullable(Of Integer)

        Private aangemaaktDoorNaamField As String

        Private mutatieLogField As String

        Private serviceAutorisatiesField() As ServiceAutorisatie

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Licentienummer() As String
            Get
                Return Me.licentienummerField
            End Get
            Set
                Me.licentienummerField = value
                Me.RaisePropertyChanged("Licentienummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property LicentieHouderNaam() As String
            Get
                Return Me.licentieHouderNaamField
            End Get
            Set
                Me.licentieHouderNaamField = value
                Me.RaisePropertyChanged("LicentieHouderNaam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property LicentieHouderVestigingsPlaats() As String
            Get
                Return Me.licentieHouderVestigingsPlaatsField
            End Get
            Set
                Me.licentieHouderVestigingsPlaatsField = value
                Me.RaisePropertyChanged("LicentieHouderVestigingsPlaats")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Bedrijfsnummer() As String
            Get
                Return Me.bedrijfsnummerField
            End Get
            Set
                Me.bedrijfsnummerField = value
                Me.RaisePropertyChanged("Bedrijfsnummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Bedrijfsnaam() As String
            Get
                Return Me.bedrijfsnaamField
            End Get
            Set
                Me.bedrijfsnaamField = value
                Me.RaisePropertyChanged("Bedrijfsnaam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Plaats() As String
            Get
                Return Me.plaatsField
            End Get
            Set
                Me.plaatsField = value
                Me.RaisePropertyChanged("Plaats")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property PersoonID() As Integer
            Get
                Return Me.persoonIDField
            End Get
            Set
                Me.persoonIDField = value
                Me.RaisePropertyChanged("PersoonID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property Persoon() As ServicePersoon
            Get
                Return Me.persoonField
            End Get
            Set
                Me.persoonField = value
                Me.RaisePropertyChanged("Persoon")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property BedrijfsrolType() As ServicePersoonBedrijfsRolType
            Get
                Return Me.bedrijfsrolTypeField
            End Get
            Set
                Me.bedrijfsrolTypeField = value
                Me.RaisePropertyChanged("BedrijfsrolType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property BedrijfsrolTypeOmschrijving() As String
            Get
                Return Me.bedrijfsrolTypeOmschrijvingField
            End Get
            Set
                Me.bedrijfsrolTypeOmschrijvingField = value
                Me.RaisePropertyChanged("BedrijfsrolTypeOmschrijving")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property Functie() As String
            Get
                Return Me.functieField
            End Get
            Set
                Me.functieField = value
                Me.RaisePropertyChanged("Functie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property IsBeheerder() As Boolean
            Get
                Return Me.isBeheerderField
            End Get
            Set
                Me.isBeheerderField = value
                Me.RaisePropertyChanged("IsBeheerder")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property Actief() As Boolean
            Get
                Return Me.actiefField
            End Get
            Set
                Me.actiefField = value
                Me.RaisePropertyChanged("Actief")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property Startdatum() As Date
            Get
                Return Me.startdatumField
            End Get
            Set
                Me.startdatumField = value
                Me.RaisePropertyChanged("Startdatum")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=15)>  _
        Public Property Einddatum() As System.Nullable(Of Date)
            Get
                Return Me.einddatumField
            End Get
            Set
                Me.einddatumField = value
                Me.RaisePropertyChanged("Einddatum")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=16)>  _
        Public Property AangemaaktDoorBedrijfsRolId() As System.Nullable(Of Integer)
            Get
                Return Me.aangemaaktDoorBedrijfsRolIdField
            End Get
            Set
                Me.aangemaaktDoorBedrijfsRolIdField = value
                Me.RaisePropertyChanged("AangemaaktDoorBedrijfsRolId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property AangemaaktDoorNaam() As String
            Get
                Return Me.aangemaaktDoorNaamField
            End Get
            Set
                Me.aangemaaktDoorNaamField = value
                Me.RaisePropertyChanged("AangemaaktDoorNaam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property MutatieLog() As String
            Get
                Return Me.mutatieLogField
            End Get
            Set
                Me.mutatieLogField = value
                Me.RaisePropertyChanged("MutatieLog")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=19)>  _
        Public Property ServiceAutorisaties() As ServiceAutorisatie()
            Get
                Return Me.serviceAutorisatiesField
            End Get
            Set
                Me.serviceAutorisatiesField = value
                Me.RaisePropertyChanged("ServiceAutorisaties")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    Public Enum ServicePersoonBedrijfsRolType

        Intermediair

    End Enum

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceSbrReportEdit
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As Integer

        Private sbrReportIdField As Integer

        Private editedByPersoonBedrijfsRolIdField As Integer

        Private editedByPmPersoneelEigenIdField As System.Nullable(Of Integer)

        Private editStartedField As System.Nullable(Of Date)

        Private editEndedField As System.Nullable(Of Date)

        Private editStateField As Integer

        Private sequenceIdField As System.Nullable(Of Integer)

        Private dataSetJSONField As String

        Private dataSetXMLField As String

        Private acceptTokenField As String

        Private xBRLInstanceField As String

        Private openedByPersoonBedrijfsRolIdField As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SbrReportId() As Integer
            Get
                Return Me.sbrReportIdField
            End Get
            Set
                Me.sbrReportIdField = value
                Me.RaisePropertyChanged("SbrReportId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property EditedByPersoonBedrijfsRolId() As Integer
            Get
                Return Me.editedByPersoonBedrijfsRolIdField
            End Get
            Set
                Me.editedByPersoonBedrijfsRolIdField = value
                Me.RaisePropertyChanged("EditedByPersoonBedrijfsRolId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)>  _
        Public Property EditedByPmPersoneelEigenId() As System.Nullable(Of Integer)
            Get
                Return Me.editedByPmPersoneelEigenIdField
            End Get
            Set
                Me.editedByPmPersoneelEigenIdField = value
                Me.RaisePropertyChanged("EditedByPmPersoneelEigenId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)>  _
        Public Property EditStarted() As System.Nullable(Of Date)
            Get
                Return Me.editStartedField
            End Get
            Set
                Me.editStartedField = value
                Me.RaisePropertyChanged("EditStarted")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)>  _
        Public Property EditEnded() As System.Nullable(Of Date)
            Get
                Return Me.editEndedField
            End Get
            Set
                Me.editEndedField = value
                Me.RaisePropertyChanged("EditEnded")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property EditState() As Integer
            Get
                Return Me.editStateField
            End Get
            Set
                Me.editStateField = value
                Me.RaisePropertyChanged("EditState")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)>  _
        Public Property SequenceId() As System.Nullable(Of Integer)
            Get
                Return Me.sequenceIdField
            End Get
            Set
                Me.sequenceIdField = value
                Me.RaisePropertyChanged("SequenceId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property DataSetJSON() As String
            Get
                Return Me.dataSetJSONField
            End Get
            Set
                Me.dataSetJSONField = value
                Me.RaisePropertyChanged("DataSetJSON")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property DataSetXML() As String
            Get
                Return Me.dataSetXMLField
            End Get
            Set
                Me.dataSetXMLField = value
                Me.RaisePropertyChanged("DataSetXML")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property AcceptToken() As String
            Get
                Return Me.acceptTokenField
            End Get
            Set
                Me.acceptTokenField = value
                Me.RaisePropertyChanged("AcceptToken")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property XBRLInstance() As String
            Get
                Return Me.xBRLInstanceField
            End Get
            Set
                Me.xBRLInstanceField = value
                Me.RaisePropertyChanged("XBRLInstance")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)>  _
        Public Property OpenedByPersoonBedrijfsRolId() As System.Nullable(Of Integer)
            Get
                Return Me.openedByPersoonBedrijfsRolIdField
            End Get
            Set
                Me.openedByPersoonBedrijfsRolIdField = value
                Me.RaisePropertyChanged("OpenedByPersoonBedrijfsRolId")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceStatistieken
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceUserActivatie
        Implements System.ComponentModel.INotifyPropertyChanged

        Private iDENTField As Integer

        Private persoonIdActivatieField As System.Nullable(Of Integer)

        Private activatieparameterField As String

        Private toegevoegdDoorPersoonBedrijfsRolIdField As System.Nullable(Of Integer)

        Private naamToegevoegdDoorField As String

        Private datumAanvraagField As System.Nullable(Of Date)

        Private iPadresActivatieField As String

        Private afgehandeldField As Boolean

        Private datumAfgehandeldField As System.Nullable(Of Date)

        Private activatieRedenField As System.Nullable(Of Integer)

        Private activatieRedenTextField As String

        Private geDeactiveerdField As System.Nullable(Of Boolean)

        Private deactivatieDatumField As System.Nullable(Of Date)

        Private geDeactiveerdDoorPersoonBedrijfsRolIdField As System.Nullable(Of Integer)

        Private naamGedeactiveerdDoorField As String

        Private deactivatieRedenField As System.Nullable(Of Integer)

        Private nieuwEmailAdressField As String

        Private datumEindeAbonnementField As System.Nullable(Of Date)

        Private deactivatieRedenOmschrijvingField As String

        Private verlopenField As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IDENT() As Integer
            Get
                Return Me.iDENTField
            End Get
            Set
                Me.iDENTField = value
                Me.RaisePropertyChanged("IDENT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)>  _
        Public Property PersoonIdActivatie() As System.Nullable(Of Integer)
            Get
                Return Me.persoonIdActivatieField
            End Get
            Set
                Me.persoonIdActivatieField = value
                Me.RaisePropertyChanged("PersoonIdActivatie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Activatieparameter() As String
            Get
                Return Me.activatieparameterField
            End Get
            Set
                Me.activatieparameterField = value
                Me.RaisePropertyChanged("Activatieparameter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)>  _
        Public Property ToegevoegdDoorPersoonBedrijfsRolId() As System.Nullable(Of Integer)
            Get
                Return Me.toegevoegdDoorPersoonBedrijfsRolIdField
            End Get
            Set
                Me.toegevoegdDoorPersoonBedrijfsRolIdField = value
                Me.RaisePropertyChanged("ToegevoegdDoorPersoonBedrijfsRolId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property NaamToegevoegdDoor() As String
            Get
                Return Me.naamToegevoegdDoorField
            End Get
            Set
                Me.naamToegevoegdDoorField = value
                Me.RaisePropertyChanged("NaamToegevoegdDoor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)>  _
        Public Property DatumAanvraag() As System.Nullable(Of Date)
            Get
                Return Me.datumAanvraagField
            End Get
            Set
                Me.datumAanvraagField = value
                Me.RaisePropertyChanged("DatumAanvraag")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property IPadresActivatie() As String
            Get
                Return Me.iPadresActivatieField
            End Get
            Set
                Me.iPadresActivatieField = value
                Me.RaisePropertyChanged("IPadresActivatie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Afgehandeld() As Boolean
            Get
                Return Me.afgehandeldField
            End Get
            Set
                Me.afgehandeldField = value
                Me.RaisePropertyChanged("Afgehandeld")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)>  _
        Public Property DatumAfgehandeld() As System.Nullable(Of Date)
            Get
                Return Me.datumAfgehandeldField
            End Get
            Set
                Me.datumAfgehandeldField = value
                Me.RaisePropertyChanged("DatumAfgehandeld")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=9)>  _
        Public Property ActivatieReden() As System.Nullable(Of Integer)
            Get
                Return Me.activatieRedenField
            End Get
            Set
                Me.activatieRedenField = value
                Me.RaisePropertyChanged("ActivatieReden")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property ActivatieRedenText() As String
            Get
                Return Me.activatieRedenTextField
            End Get
            Set
                Me.activatieRedenTextField = value
                Me.RaisePropertyChanged("ActivatieRedenText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)>  _
        Public Property GeDeactiveerd() As System.Nullable(Of Boolean)
            Get
                Return Me.geDeactiveerdField
            End Get
            Set
                Me.geDeactiveerdField = value
                Me.RaisePropertyChanged("GeDeactiveerd")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)>  _
        Public Property DeactivatieDatum() As System.Nullable(Of Date)
            Get
                Return Me.deactivatieDatumField
            End Get
            Set
                Me.deactivatieDatumField = value
                Me.RaisePropertyChanged("DeactivatieDatum")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=13)>  _
        Public Property GeDeactiveerdDoorPersoonBedrijfsRolId() As System.Nullable(Of Integer)
            Get
                Return Me.geDeactiveerdDoorPersoonBedrijfsRolIdField
            End Get
            Set
                Me.geDeactiveerdDoorPersoonBedrijfsRolIdField = value
                Me.RaisePropertyChanged("GeDeactiveerdDoorPersoonBedrijfsRolId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property NaamGedeactiveerdDoor() As String
            Get
                Return Me.naamGedeactiveerdDoorField
            End Get
            Set
                Me.naamGedeactiveerdDoorField = value
                Me.RaisePropertyChanged("NaamGedeactiveerdDoor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=15)>  _
        Public Property DeactivatieReden() As System.Nullable(Of Integer)
            Get
                Return Me.deactivatieRedenField
            End Get
            Set
                Me.deactivatieRedenField = value
                Me.RaisePropertyChanged("DeactivatieReden")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property NieuwEmailAdress() As String
            Get
                Return Me.nieuwEmailAdressField
            End Get
            Set
                Me.nieuwEmailAdressField = value
                Me.RaisePropertyChanged("NieuwEmailAdress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=17)>  _
        Public Property DatumEindeAbonnement() As System.Nullable(Of Date)
            Get
                Return Me.datumEindeAbonnementField
            End Get
            Set
                Me.datumEindeAbonnementField = value
                Me.RaisePropertyChanged("DatumEindeAbonnement")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property DeactivatieRedenOmschrijving() As String
            Get
                Return Me.deactivatieRedenOmschrijvingField
            End Get
            Set
                Me.deactivatieRedenOmschrijvingField = value
                Me.RaisePropertyChanged("DeactivatieRedenOmschrijving")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property Verlopen() As Boolean
            Get
                Return Me.verlopenField
            End Get
            Set
                Me.verlopenField = value
                Me.RaisePropertyChanged("Verlopen")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringAfgehandeld", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringAfgehandeldRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Afgehandeld As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal Afgehandeld As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.Afgehandeld = Afgehandeld
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringAfgehandeldResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringAfgehandeldResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringAfgehandeldResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringAfgehandeldResult As Boolean)
            MyBase.New
            Me.SetAanleveringAfgehandeldResult = SetAanleveringAfgehandeldResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringCertificaatNaam", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringCertificaatNaamRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public certificaatNaam As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal certificaatNaam As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.certificaatNaam = certificaatNaam
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringCertificaatNaamResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringCertificaatNaamResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringCertificaatNaamResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringCertificaatNaamResult As Boolean)
            MyBase.New
            Me.SetAanleveringCertificaatNaamResult = SetAanleveringCertificaatNaamResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringDeadline", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringDeadlineRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public deadline As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal deadline As System.Nullable(Of Date))
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.deadline = deadline
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringDeadlineResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringDeadlineResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringDeadlineResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringDeadlineResult As Boolean)
            MyBase.New
            Me.SetAanleveringDeadlineResult = SetAanleveringDeadlineResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringFiatEigenschappen", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringFiatEigenschappenRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public fe As FiatEigenschappen

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal fe As FiatEigenschappen)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.fe = fe
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringFiatEigenschappenResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringFiatEigenschappenResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringFiatEigenschappenResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringFiatEigenschappenResult As Boolean)
            MyBase.New
            Me.SetAanleveringFiatEigenschappenResult = SetAanleveringFiatEigenschappenResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringMetaData", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringMetaDataRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public NaamCertificaat As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public NeedsFiatBedrijf As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public NeedsFiatIntermediair As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=4)>  _
        Public Afgehandeld As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=5)>  _
        Public fe As FiatEigenschappen

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal NaamCertificaat As String, ByVal NeedsFiatBedrijf As Boolean, ByVal NeedsFiatIntermediair As Boolean, ByVal Afgehandeld As Boolean, ByVal fe As FiatEigenschappen)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.NaamCertificaat = NaamCertificaat
            Me.NeedsFiatBedrijf = NeedsFiatBedrijf
            Me.NeedsFiatIntermediair = NeedsFiatIntermediair
            Me.Afgehandeld = Afgehandeld
            Me.fe = fe
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringMetaDataResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringMetaDataResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringMetaDataResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringMetaDataResult As Boolean)
            MyBase.New
            Me.SetAanleveringMetaDataResult = SetAanleveringMetaDataResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringPMStatus", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringPMStatusRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public PMStatus As BerichtStatus

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal PMStatus As BerichtStatus)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.PMStatus = PMStatus
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringPMStatusResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringPMStatusResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringPMStatusResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringPMStatusResult As Boolean)
            MyBase.New
            Me.SetAanleveringPMStatusResult = SetAanleveringPMStatusResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringVaststellingsDatum", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SetAanleveringVaststellingsDatumRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public VaststellingsDatum As Date

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal VaststellingsDatum As Date)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.VaststellingsDatum = VaststellingsDatum
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAanleveringVaststellingsDatumResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAanleveringVaststellingsDatumResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAanleveringVaststellingsDatumResult As ResponseSetAanleveringVaststellingsDatum

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAanleveringVaststellingsDatumResult As ResponseSetAanleveringVaststellingsDatum)
            MyBase.New
            Me.SetAanleveringVaststellingsDatumResult = SetAanleveringVaststellingsDatumResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAbonnement", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAbonnementRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ua As ServiceUserActivatie

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public stopAbonnement As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ua As ServiceUserActivatie, ByVal stopAbonnement As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ua = ua
            Me.stopAbonnement = stopAbonnement
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAbonnementResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAbonnementResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAssurancePackage", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SetAssurancePackageRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public aanleveringDetails As ServiceAanleverDetail

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public isApproved As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer, ByVal aanleveringDetails As ServiceAanleverDetail, ByVal isApproved As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
            Me.aanleveringDetails = aanleveringDetails
            Me.isApproved = isApproved
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetAssurancePackageResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetAssurancePackageResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetAssurancePackageResult As ResponseCheckSetAssurancePackage

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetAssurancePackageResult As ResponseCheckSetAssurancePackage)
            MyBase.New
            Me.SetAssurancePackageResult = SetAssurancePackageResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetBerichtAfhandeling", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetBerichtAfhandelingRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public Ident As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Afgehandeld As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal Ident As Integer, ByVal Afgehandeld As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.Ident = Ident
            Me.Afgehandeld = Afgehandeld
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetBerichtAfhandelingResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetBerichtAfhandelingResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetCertificate", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetCertificateRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SoortBericht As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public serviceCertificaat As ServiceCertificaat

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal SoortBericht As BerichtSoort, ByVal serviceCertificaat As ServiceCertificaat)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.SoortBericht = SoortBericht
            Me.serviceCertificaat = serviceCertificaat
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetCertificateResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetCertificateResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetCertificateResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetCertificateResult As Boolean)
            MyBase.New
            Me.SetCertificateResult = SetCertificateResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetFiatBerichtstroomDefault", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetFiatBerichtstroomDefaultRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public FiatBerichtstroomDefault As ServiceFiatBerichtstroomDefault

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal FiatBerichtstroomDefault As ServiceFiatBerichtstroomDefault)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.FiatBerichtstroomDefault = FiatBerichtstroomDefault
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetFiatBerichtstroomDefaultResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetFiatBerichtstroomDefaultResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetIntermediairMetaData", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetIntermediairMetaDataRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public intermediair As ServiceIntermediair

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal intermediair As ServiceIntermediair)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.intermediair = intermediair
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetIntermediairMetaDataResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetIntermediairMetaDataResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetIntermediairMetaDataResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetIntermediairMetaDataResult As Boolean)
            MyBase.New
            Me.SetIntermediairMetaDataResult = SetIntermediairMetaDataResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetKlantIDNummer", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetKlantIDNummerRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public KlantIDNummer As ServiceIdentificatieNummer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal KlantIDNummer As ServiceIdentificatieNummer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.KlantIDNummer = KlantIDNummer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetKlantIDNummerResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetKlantIDNummerResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetKlantIDNummerResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetKlantIDNummerResult As Boolean)
            MyBase.New
            Me.SetKlantIDNummerResult = SetKlantIDNummerResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonBedrijfsRol", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonBedrijfsRolRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public servicePersoonBedrijfsRol As ServicePersoonBedrijfsRol

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public autorisatieMasker() As AutorisatieFlags

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal servicePersoonBedrijfsRol As ServicePersoonBedrijfsRol, ByVal autorisatieMasker() As AutorisatieFlags)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.servicePersoonBedrijfsRol = servicePersoonBedrijfsRol
            Me.autorisatieMasker = autorisatieMasker
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonBedrijfsRolResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped:=True)>  _
    Public Class SetPersoonBedrijfsRolResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order:=0)>  _
        Public SetPersoonBedrijfsRolResult As ResponseCreateEditBedrijfsRol

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetPersoonBedrijfsRolResult As ResponseCreateEditBedrijfsRol)
            MyBase.New
            Me.SetPersoonBedrijfsRolResult = SetPersoonBedrijfsRolResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonBedrijfsRolWithAutorisatieMask", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonBedrijfsRolWithAutorisatieMask

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoon As ServicePersoon

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public persoonBedrijfsRollen() As ServicePersoonBedrijfsRol

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public password As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=3)>  _
        Public autorisatieMasker() As AutorisatieFlags

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoon As ServicePersoon, ByVal persoonBedrijfsRollen() As ServicePersoonBedrijfsRol, ByVal password As Boolean, ByVal autorisatieMasker() As AutorisatieFlags)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoon = persoon
            Me.persoonBedrijfsRollen = persoonBedrijfsRollen
            Me.password = password
            Me.autorisatieMasker = autorisatieMasker
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonBedrijfsRolWithAutorisatieMaskResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonBedrijfsRolWithAutorisatieMask1

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonClassic", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonClassic

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoon As ServicePersoon

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public autorisaties() As ServiceAutorisatie

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public password As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoon As ServicePersoon, ByVal autorisaties() As ServiceAutorisatie, ByVal password As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoon = persoon
            Me.autorisaties = autorisaties
            Me.password = password
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonClassicResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonClassic1

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonPassword", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD" +
        "/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonPasswordRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoonId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public newPassword As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoonId As Integer, ByVal newPassword As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoonId = persoonId
            Me.newPassword = newPassword
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonPasswordResponse", WrapperNamespace:="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped:=True)>  _
    Public Class SetPersoonPasswordResponse

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonWithBedrijfsRol", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonWithBedrijfsRol

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public persoon As ServicePersoon

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public persoonBedrijfsRollen() As ServicePersoonBedrijfsRol

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public password As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal persoon As ServicePersoon, ByVal persoonBedrijfsRollen() As ServicePersoonBedrijfsRol, ByVal password As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.persoon = persoon
            Me.persoonBedrijfsRollen = persoonBedrijfsRollen
            Me.password = password
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetPersoonWithBedrijfsRolResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetPersoonWithBedrijfsRol1

        Public Sub New()
            MyBase.New
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetRegistratie", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetRegistratieRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public bedrijfsNummer As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public Berichtsoort As BerichtSoort

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public Registreer As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal bedrijfsNummer As String, ByVal Berichtsoort As BerichtSoort, ByVal Registreer As Boolean)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.bedrijfsNummer = bedrijfsNummer
            Me.Berichtsoort = Berichtsoort
            Me.Registreer = Registreer
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetRegistratieResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SetRegistratieResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SetRegistratieResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SetRegistratieResult As Boolean)
            MyBase.New
            Me.SetRegistratieResult = SetRegistratieResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum Sexe

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitSbrReport", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SubmitSbrReportRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public aanleverId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public SbrReportId As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public deadline As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal aanleverId As Integer, ByVal SbrReportId As Integer, ByVal deadline As System.Nullable(Of Date))
            MyBase.New
            Me.Authenticate = Authenticate
            Me.aanleverId = aanleverId
            Me.SbrReportId = SbrReportId
            Me.deadline = deadline
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitSbrReportResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class SubmitSbrReportResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public SubmitSbrReportResult As SbrReportSubmitStatus

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SubmitSbrReportResult As SbrReportSubmitStatus)
            MyBase.New
            Me.SubmitSbrReportResult = SubmitSbrReportResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateCertificate", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UpdateCertificateRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public serviceCertificaat As ServiceCertificaat

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal serviceCertificaat As ServiceCertificaat)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.serviceCertificaat = serviceCertificaat
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateCertificateResponse", WrapperNamespace:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UpdateCertificateResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public UpdateCertificateResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal UpdateCertificateResult As Boolean)
            MyBase.New
            Me.UpdateCertificateResult = UpdateCertificateResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadLogo", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UploadLogoRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public logo() As Byte

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public fileExtension As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal logo() As Byte, ByVal fileExtension As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.logo = logo
            Me.fileExtension = fileExtension
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadLogoResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UploadLogoResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public UploadLogoResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal UploadLogoResult As Boolean)
            MyBase.New
            Me.UploadLogoResult = UploadLogoResult
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UserAccountChange", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UserAccountChangeRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public emailAdress As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=1)>  _
        Public newEmailAdress As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=2)>  _
        Public IPadresAanvraag As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal emailAdress As String, ByVal newEmailAdress As String, ByVal IPadresAanvraag As String)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.emailAdress = emailAdress
            Me.newEmailAdress = newEmailAdress
            Me.IPadresAanvraag = IPadresAanvraag
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UserAccountChangeResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class UserAccountChangeResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public UserAccountChangeResult As ResponseResetAanvraag

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal UserAccountChangeResult As ResponseResetAanvraag)
            MyBase.New
            Me.UserAccountChangeResult = UserAccountChangeResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class UserActivatieReden
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WebAppRemAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class WebAppRemAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WebAppRemAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class WebAppRemAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public WebAppRemAanleveringResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal WebAppRemAanleveringResult As Boolean)
            MyBase.New
            Me.WebAppRemAanleveringResult = WebAppRemAanleveringResult
        End Sub

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Enum WebManagerAanleveringenlijstType

        ' No caller names a value of this type: one member stands for its zero value.
        Onbekend

    End Enum

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TestGetAlleStatussenAanlevering", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class TestGetAlleStatussenAanleveringRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
        Public Authenticate As Authenticate

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public ident As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Authenticate As Authenticate, ByVal ident As Integer)
            MyBase.New
            Me.Authenticate = Authenticate
            Me.ident = ident
        End Sub
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TestGetAlleStatussenAanleveringResponse", WrapperNamespace:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped:=True)>  _
    Public Class TestGetAlleStatussenAanleveringResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order:=0)>  _
        Public TestGetAlleStatussenAanleveringResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal TestGetAlleStatussenAanleveringResult As String)
            MyBase.New
            Me.TestGetAlleStatussenAanleveringResult = TestGetAlleStatussenAanleveringResult
        End Sub
    End Class

End Namespace
