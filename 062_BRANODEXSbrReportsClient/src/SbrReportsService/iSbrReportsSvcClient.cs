namespace BRANODEX.SbrReportsClient.SbrReportsService
{
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class iSbrReportsSvcClient : System.ServiceModel.ClientBase<iSbrReportsSvc>, iSbrReportsSvc
    {
          
        public iSbrReportsSvcClient()
        {
        }
          
        public iSbrReportsSvcClient(string endpointConfigurationName) : 
                base(endpointConfigurationName)
        {
        }
          
        public iSbrReportsSvcClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress)
        {
        }
          
        public iSbrReportsSvcClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress)
        {
        }
          
        public iSbrReportsSvcClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress)
        {
        }
        
        public BRANODEX.SBR.SbrClientResponseCreateOpenSbrReport CreateSbrReport(PMAuthenticate pmAuth, string dataSet, string entryPoint, string kvkNummer, int PmRecordRelatieId, int PmPersoneelEigenId, string berichtSoort, XBRLParameters xbrlParameters, bool forceNewSbrReport)
        {
            return base.Channel.CreateSbrReport(pmAuth, dataSet, entryPoint, kvkNummer, PmRecordRelatieId, PmPersoneelEigenId, berichtSoort, xbrlParameters, forceNewSbrReport);
        }
        
        public BRANODEX.SBR.SbrClientResponseCreateOpenSbrReport ViewSbrReport(PMAuthenticate pmAuth, int PmPersooneelEigenId, int SbrReportId)
        {
            return base.Channel.ViewSbrReport(pmAuth, PmPersooneelEigenId, SbrReportId);
        }
        
        public BRANODEX.SBR.SbrClientResponseCreateOpenSbrReport EditSbrReport(PMAuthenticate pmAuth, int pmSbrReportId, int PmPersoneelEigenId, int aanleverIDENT)
        {
            return base.Channel.EditSbrReport(pmAuth, pmSbrReportId, PmPersoneelEigenId, aanleverIDENT);
        }
        
        public bool StopEditingSbrReportOnAcceptServer(PMAuthenticate pmAuth, int pmSbrReportId, BRANODEX.SBR.PmSbrReportStatus closeReason)
        {
            return base.Channel.StopEditingSbrReportOnAcceptServer(pmAuth, pmSbrReportId, closeReason);
        }
        
        public bool StopEditingSbrReportForWebManager(PMAuthenticate pmAuth, string token, BRANODEX.SBR.PmSbrReportStatus closeReason)
        {
            return base.Channel.StopEditingSbrReportForWebManager(pmAuth, token, closeReason);
        }
        
        public BRANODEX.SBR.ResponseCancelSbrReport CancelSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, string cancellationReason, bool forceCancellation, int aanleverIDENT)
        {
            return base.Channel.CancelSbrReport(pmAuth, SbrReportId, PmPersoneelEigenId, cancellationReason, forceCancellation, aanleverIDENT);
        }
        
        public BRANODEX.SBR.ResponseUpdateSbrClient UpdateSbrClient(PMAuthenticate pmAuth, BRANODEX.SBR.ServiceKlant Bedrijf, BRANODEX.SBR.ServiceAdres Adres, bool forceNew)
        {
            return base.Channel.UpdateSbrClient(pmAuth, Bedrijf, Adres, forceNew);
        }
        
        public BRANODEX.SBR.ResponseRegisterClientWithIntermediair RegisterClientWithIntermediair(PMAuthenticate pmAuth, string kvkNummer, string berichtSoort, System.Nullable<int> PmRecordRelatieId, bool forceChangeOfRegistration)
        {
            return base.Channel.RegisterClientWithIntermediair(pmAuth, kvkNummer, berichtSoort, PmRecordRelatieId, forceChangeOfRegistration);
        }
        
        public string GetDataSetSbrReport(PMAuthenticate pmAuth, int sbrReportId, int sequenceId)
        {
            return base.Channel.GetDataSetSbrReport(pmAuth, sbrReportId, sequenceId);
        }
        
        public bool SetDatasetSbrReport(PMAuthenticate pmAuth, int PmSbrReportId)
        {
            return base.Channel.SetDatasetSbrReport(pmAuth, PmSbrReportId);
        }
        
        public byte[] GetOpenSbrReports(PMAuthenticate pmAuth, string BedrijfsNummer, bool showClosedReports)
        {
            return base.Channel.GetOpenSbrReports(pmAuth, BedrijfsNummer, showClosedReports);
        }
        
        public BRANODEX.SBR.PmSbrReportStatus GetStatusSbrReport(PMAuthenticate pmAuth, int PmSbrReportId)
        {
            return base.Channel.GetStatusSbrReport(pmAuth, PmSbrReportId);
        }
        
        public string GetSbrReportDataDefinition(PMAuthenticate pmAuth, string FileName, int clientVersionNumber)
        {
            return base.Channel.GetSbrReportDataDefinition(pmAuth, FileName, clientVersionNumber);
        }
        
        public string GetSbrSupportedEntrypoints(PMAuthenticate pmAuth, int clientVersionNumber)
        {
            return base.Channel.GetSbrSupportedEntrypoints(pmAuth, clientVersionNumber);
        }
        
        public BRANODEX.SBR.SbrReportSubmitStatus SubmitSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, System.Nullable<System.DateTime> deadline, int aanleverIDENT)
        {
            return base.Channel.SubmitSbrReport(pmAuth, SbrReportId, PmPersoneelEigenId, deadline, aanleverIDENT);
        }
        
        public BRANODEX.SBR.SbrClientResponseCreateOpenSbrReport CheckSbrReportExists(PMAuthenticate pmAuth, string entryPoint, string kvkNummer, int PmRecordRelatieId, int PmPersooneelEigenId, string berichtSoort, XBRLParameters xbrlParameters)
        {
            return base.Channel.CheckSbrReportExists(pmAuth, entryPoint, kvkNummer, PmRecordRelatieId, PmPersooneelEigenId, berichtSoort, xbrlParameters);
        }
        
        public BRANODEX.SBR.ResponseCheckSetAssurancePackage CheckSbrAssurancePackage(PMAuthenticate pmAuth, int pmPersoneelEigenId, int ident, string XBRLverklaring, string detached, string signedXBRL, byte[] renderedDocumentPDF)
        {
            return base.Channel.CheckSbrAssurancePackage(pmAuth, pmPersoneelEigenId, ident, XBRLverklaring, detached, signedXBRL, renderedDocumentPDF);
        }
        
        public BRANODEX.SBR.ResponseCheckSetAssurancePackage SetAssurancePackage(PMAuthenticate pmAuth, int pmPersoneelEigenId, int ident, string XBRLverklaring, string detached, string signedXBRL, byte[] renderedDocumentPDF)
        {
            return base.Channel.SetAssurancePackage(pmAuth, pmPersoneelEigenId, ident, XBRLverklaring, detached, signedXBRL, renderedDocumentPDF);
        }
        
        public BRANODEX.SBR.ResponseCheckIfAccountantIsAssigned CheckIfAccountantIsAssigned(PMAuthenticate pmAuth, string berichtsoort, string bedrijfsNummer)
        {
            return base.Channel.CheckIfAccountantIsAssigned(pmAuth, berichtsoort, bedrijfsNummer);
        }
        
        public bool SbrReportsServiceIsOnline(PMAuthenticate pmAuth)
        {
            return base.Channel.SbrReportsServiceIsOnline(pmAuth);
        }
        
        public BRANODEX.SBR.SbrClientResponseCreateOpenSbrReport EditClosedSbrReport(PMAuthenticate pmAuth, int aanleverIDENT, int pmPersoneelEigenIdbool, int bestemmendeBank)
        {
            return base.Channel.EditClosedSbrReport(pmAuth, aanleverIDENT, pmPersoneelEigenIdbool, bestemmendeBank);
        }
    }
}
