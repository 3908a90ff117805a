using System;
using System.CodeDom.Compiler;
using System.ServiceModel;
using System.ServiceModel.Channels;
using BRANODEX.SBR;

namespace BRANODEX.SbrReportsClient.SbrReportsService
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), System.ServiceModel.ServiceContractAttribute(ConfigurationName = "SbrReportsService.iSbrReportsSvc")]
    public interface iSbrReportsSvc
    {
        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/CreateSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/CreateSbrReportResponse")]
        SbrClientResponseCreateOpenSbrReport CreateSbrReport(PMAuthenticate pmAuth, string dataSet, string entryPoint, string kvkNummer, int PmRecordRelatieId, int PmPersoneelEigenId, string berichtSoort, XBRLParameters xbrlParameters, bool forceNewSbrReport);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/ViewSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/ViewSbrReportResponse")]
        SbrClientResponseCreateOpenSbrReport ViewSbrReport(PMAuthenticate pmAuth, int PmPersooneelEigenId, int SbrReportId);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/EditSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/EditSbrReportResponse")]
        SbrClientResponseCreateOpenSbrReport EditSbrReport(PMAuthenticate pmAuth, int pmSbrReportId, int PmPersoneelEigenId, int aanleverIDENT);
        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/StopEditingSbrReportOnAcceptServer", ReplyAction = "http://tempuri.org/iSbrReportsSvc/StopEditingSbrReportOnAcceptServerResponse")]
        bool StopEditingSbrReportOnAcceptServer(PMAuthenticate pmAuth, int pmSbrReportId, PmSbrReportStatus closeReason);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/StopEditingSbrReportForWebManager", ReplyAction = "http://tempuri.org/iSbrReportsSvc/StopEditingSbrReportForWebManagerResponse")]
        bool StopEditingSbrReportForWebManager(PMAuthenticate pmAuth, string token, PmSbrReportStatus closeReason);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/CancelSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/CancelSbrReportResponse")]
        ResponseCancelSbrReport CancelSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, string cancellationReason, bool forceCancellation, int aanleverIDENT);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/UpdateSbrClient", ReplyAction = "http://tempuri.org/iSbrReportsSvc/UpdateSbrClientResponse")]
        ResponseUpdateSbrClient UpdateSbrClient(PMAuthenticate pmAuth, ServiceKlant Bedrijf, ServiceAdres Adres, bool forceNew);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/RegisterClientWithIntermediair", ReplyAction = "http://tempuri.org/iSbrReportsSvc/RegisterClientWithIntermediairResponse")]
        ResponseRegisterClientWithIntermediair RegisterClientWithIntermediair(PMAuthenticate pmAuth, string kvkNummer, string berichtSoort, int? PmRecordRelatieId, bool forceChangeOfRegistration);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/GetDataSetSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/GetDataSetSbrReportResponse")]
        string GetDataSetSbrReport(PMAuthenticate pmAuth, int sbrReportId, int sequenceId);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/SetDatasetSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/SetDatasetSbrReportResponse")]
        bool SetDatasetSbrReport(PMAuthenticate pmAuth, int PmSbrReportId);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/GetOpenSbrReports", ReplyAction = "http://tempuri.org/iSbrReportsSvc/GetOpenSbrReportsResponse")]
        byte[] GetOpenSbrReports(PMAuthenticate pmAuth, string BedrijfsNummer, bool showClosedReports);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/GetStatusSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/GetStatusSbrReportResponse")]
        PmSbrReportStatus GetStatusSbrReport(PMAuthenticate pmAuth, int PmSbrReportId);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/GetSbrReportDataDefinition", ReplyAction = "http://tempuri.org/iSbrReportsSvc/GetSbrReportDataDefinitionResponse")]
        string GetSbrReportDataDefinition(PMAuthenticate pmAuth, string FileName, int clientVersionNumber);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/GetSbrSupportedEntrypoints", ReplyAction = "http://tempuri.org/iSbrReportsSvc/GetSbrSupportedEntrypointsResponse")]
        string GetSbrSupportedEntrypoints(PMAuthenticate pmAuth, int clientVersionNumber);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/SubmitSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/SubmitSbrReportResponse")]
        SbrReportSubmitStatus SubmitSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, DateTime? deadline, int aanleverIDENT);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/CheckSbrReportExists", ReplyAction = "http://tempuri.org/iSbrReportsSvc/CheckSbrReportExistsResponse")]
        SbrClientResponseCreateOpenSbrReport CheckSbrReportExists(PMAuthenticate pmAuth, string entryPoint, string kvkNummer, int PmRecordRelatieId, int PmPersooneelEigenId, string berichtSoort, XBRLParameters xbrlParameters);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/CheckSbrAssurancePackage", ReplyAction = "http://tempuri.org/iSbrReportsSvc/CheckSbrAssurancePackageResponse")]
        ResponseCheckSetAssurancePackage CheckSbrAssurancePackage(PMAuthenticate pmAuth, int pmPersoneelEigenId, int ident, string XBRLverklaring, string detached, string signedXBRL, byte[] renderedDocumentPDF);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/SetAssurancePackage", ReplyAction = "http://tempuri.org/iSbrReportsSvc/SetAssurancePackageResponse")]
        ResponseCheckSetAssurancePackage SetAssurancePackage(PMAuthenticate pmAuth, int pmPersoneelEigenId, int ident, string XBRLverklaring, string detached, string signedXBRL, byte[] renderedDocumentPDF);
                
        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/CheckIfAccountantIsAssigned", ReplyAction = "http://tempuri.org/iSbrReportsSvc/CheckIfAccountantIsAssignedResponse")]
        ResponseCheckIfAccountantIsAssigned CheckIfAccountantIsAssigned(PMAuthenticate pmAuth,  string berichtsoort, string bedrijfsNummer);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/SbrReportsServiceIsOnline", ReplyAction = "http://tempuri.org/iSbrReportsSvc/SbrReportsServiceIsOnlineResponse")]
        bool SbrReportsServiceIsOnline(PMAuthenticate pmAuth);
        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/iSbrReportsSvc/EditClosedSbrReport", ReplyAction = "http://tempuri.org/iSbrReportsSvc/EditClosedSbrReportResponse")]
        SbrClientResponseCreateOpenSbrReport EditClosedSbrReport(PMAuthenticate pmAuth,  int aanleverIDENT, int pmPersoneelEigenIdbool, int bestemmendeBank);
    }
}
