using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization;
using System.ServiceModel;
using BRANODEX.Base;
using BRANODEX.SBR;
using BRANODEX.SBR.Library.Classes.Exceptions;
using BRANODEX.SbrReportsClient;
using BRANODEX.Tests.BaseLayer;
using Xunit;
using PMAuthenticate = BRANODEX.SbrReportsClient.SbrReportsService.PMAuthenticate;
using XBRLParameters = BRANODEX.SbrReportsClient.SbrReportsService.XBRLParameters;

namespace BRANODEX.Tests.Sbr
{
    /// <summary>
    /// The operations of the SbrReportsService that these tests answer, hosted on the development address.
    /// </summary>
    [ServiceContract(Name = "iSbrReportsSvc")]
    public interface ILocalSbrReports
    {
        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/SbrReportsServiceIsOnline", ReplyAction = "*")]
        bool SbrReportsServiceIsOnline(PMAuthenticate pmAuth);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/CreateSbrReport", ReplyAction = "*")]
        SbrClientResponseCreateOpenSbrReport CreateSbrReport(PMAuthenticate pmAuth, string dataSet, string entryPoint, string kvkNummer, int PmRecordRelatieId, int PmPersoneelEigenId, string berichtSoort, XBRLParameters xbrlParameters, bool forceNewSbrReport);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/GetSbrSupportedEntrypoints", ReplyAction = "*")]
        string GetSbrSupportedEntrypoints(PMAuthenticate pmAuth, int clientVersionNumber);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/GetSbrReportDataDefinition", ReplyAction = "*")]
        string GetSbrReportDataDefinition(PMAuthenticate pmAuth, string FileName, int clientVersionNumber);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/SubmitSbrReport", ReplyAction = "*")]
        SbrReportSubmitStatus SubmitSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, DateTime? deadline, int aanleverIDENT);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/EditSbrReport", ReplyAction = "*")]
        SbrClientResponseCreateOpenSbrReport EditSbrReport(PMAuthenticate pmAuth, int pmSbrReportId, int PmPersoneelEigenId, int aanleverIDENT);

        [OperationContract(Action = "http://tempuri.org/iSbrReportsSvc/CancelSbrReport", ReplyAction = "*")]
        ResponseCancelSbrReport CancelSbrReport(PMAuthenticate pmAuth, int SbrReportId, int PmPersoneelEigenId, string cancellationReason, bool forceCancellation, int aanleverIDENT);
    }

    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single)]
    public class LocalSbrReports : ILocalSbrReports
    {
        public PMAuthenticate Auth;
        public List<SupportedSbrEntrypoint> Entrypoints = new List<SupportedSbrEntrypoint>();
        public List<object> Calls = new List<object>();

        public bool SbrReportsServiceIsOnline(PMAuthenticate pmAuth) { Auth = pmAuth; return true; }

        public SbrClientResponseCreateOpenSbrReport CreateSbrReport(PMAuthenticate pmAuth, string dataSet, string entryPoint, string kvkNummer, int relatieId, int personeelId, string berichtSoort, XBRLParameters xbrl, bool force)
        {
            Calls.Add((dataSet, kvkNummer, relatieId, xbrl.verslagjaarField, xbrl.uitvragendePartijField, force));
            return new SbrClientResponseCreateOpenSbrReport { Url = "http://rapport/7", PmSbrReportId = 7, SbrReportStatus = PmSbrReportStatus.Concept };
        }

        public string GetSbrSupportedEntrypoints(PMAuthenticate pmAuth, int version) => System.Text.Encoding.UTF8.GetString(Xml(Entrypoints));

        public string GetSbrReportDataDefinition(PMAuthenticate pmAuth, string fileName, int version)
        {
            Calls.Add(version);
            return Convert.ToBase64String(Xml(new List<PmSbrElement> { new PmSbrElement { ElementName = fileName, ScenarioTypes = new List<int> { 1 } } }));
        }

        public SbrReportSubmitStatus SubmitSbrReport(PMAuthenticate pmAuth, int reportId, int personeelId, DateTime? deadline, int aanleverIdent)
        {
            Calls.Add((reportId, deadline, aanleverIdent));
            return SbrReportSubmitStatus.NotAcceptableForSoort;
        }

        public SbrClientResponseCreateOpenSbrReport EditSbrReport(PMAuthenticate pmAuth, int reportId, int personeelId, int aanleverIdent)
        {
            Calls.Add((reportId, personeelId, aanleverIdent));
            return new SbrClientResponseCreateOpenSbrReport { Url = "http://rapport/" + reportId, PmSbrReportId = reportId };
        }

        public ResponseCancelSbrReport CancelSbrReport(PMAuthenticate pmAuth, int reportId, int personeelId, string reason, bool force, int aanleverIdent)
        {
            Calls.Add((reportId, personeelId, reason, force, aanleverIdent));
            return reportId == 7 ? ResponseCancelSbrReport.Success : ResponseCancelSbrReport.Error;
        }

        private static byte[] Xml<T>(T value)
        {
            var stream = new MemoryStream();
            new DataContractSerializer(typeof(T)).WriteObject(stream, value);
            return stream.ToArray();
        }
    }

    [Collection("ConfigService")]
    public class SbrReportsClientTests : IDisposable
    {
        private readonly ConfigSandbox sandbox = new ConfigSandbox();
        private readonly LocalSbrReports service = new LocalSbrReports();
        private readonly ServiceHost host;

        public SbrReportsClientTests()
        {
            sandbox.Server(("BRANODEX.Sbr.Environment", "development"), ("BRANODEX.Sbr.PMAccessPassword", "gedeeld"));
            host = new ServiceHost(service, new Uri("http://localhost:8733/SbrReportsSvc.svc"));
            host.AddServiceEndpoint(typeof(ILocalSbrReports), new BasicHttpBinding(), "");
            host.Open();
        }

        public void Dispose()
        {
            host.Close();
            sandbox.Dispose();
        }

        private CallSbrService Client() => new CallSbrService("12345", "jan@kantoor.nl", "geheim", new SettingsInit().SbrReportServiceLocation);

        [Fact]
        public void ReportIsCreatedOnTheServiceTheSettingsPointAt()
        {
            CallSbrService client = Client();
            var xbrl = new BRANODEX.SBR.XBRLParameters { Verslagjaar = 2023, UitvragendePartij = (int)UitvragendePartij.KvK };

            SbrClientResponseCreateOpenSbrReport report = client.CreateSbrReport("data", "ep", "87654321", 4, 9, "Jaarrekening", xbrl, true);

            Assert.Equal(("12345", "gedeeld", "jan@kantoor.nl"), (service.Auth.Licentie, service.Auth.PMAccessPassword, service.Auth.EmailAdres));
            Assert.NotEqual("geheim", service.Auth.Password);
            Assert.Equal((object)("data", "87654321", 4, 2023, 1, true), service.Calls[0]);
            Assert.Equal((7, PmSbrReportStatus.Concept), (report.PmSbrReportId, report.SbrReportStatus));
        }

        [Fact]
        public void BetaEntrypointsAreLeftOutUnlessAsked()
        {
            service.Entrypoints.Add(new SupportedSbrEntrypoint { Entrypoint = "vast" });
            service.Entrypoints.Add(new SupportedSbrEntrypoint { Entrypoint = "beta", IsBeta = true });
            CallSbrService client = Client();

            Assert.Equal(new[] { "vast" }, client.GetSbrSupportedEntrypoints().ConvertAll(e => e.Entrypoint));
            Assert.Equal(2, client.GetSbrSupportedEntrypoints(true).Count);
            service.Entrypoints.RemoveAt(0);
            Assert.Null(client.GetSbrSupportedEntrypoints());
        }

        [Fact]
        public void DataDefinitionIsAskedForInTheClientVersionAndDecoded()
        {
            PmSbrElement element = Assert.Single(Client().GetSbrElements("jaarrekening.def"));

            Assert.Equal(PmSbrElement.Version, service.Calls[0]);
            Assert.Equal(("jaarrekening.def", 1), (element.ElementName, element.ScenarioTypes[0]));
        }

        [Fact]
        public void SubmitByAanleverIdentLeavesTheReportIdEmpty()
        {
            DateTime deadline = new DateTime(2024, 5, 31);

            SbrReportSubmitStatus status = Client().SubmitSbrReportByAanleverIdent(55, 9, deadline);

            Assert.Equal(SbrReportSubmitStatus.NotAcceptableForSoort, status);
            Assert.Equal((object)(0, (DateTime?)deadline, 55), service.Calls[0]);
        }

        [Fact]
        public void EditAndCancelSelectAReportByItsIdOrByItsAanleverIdent()
        {
            CallSbrService client = Client();

            Assert.Equal("http://rapport/7", client.EditSbrReport(7, 9).Url);
            client.EditSbrReportByAanleverIdent(55, 9);
            Assert.Equal(ResponseCancelSbrReport.Success, client.CancelSbrReport(7, 9, "dubbel", true));
            Assert.Equal(ResponseCancelSbrReport.Error, client.CancelSbrReportByAanleverIdent(55, 9, "dubbel", false));
            Assert.Equal(new object[] { (7, 9, 0), (0, 9, 55), (7, 9, "dubbel", true, 0), (0, 9, "dubbel", false, 55) }, service.Calls);
        }

        [Fact]
        public void UnreachableServiceStopsTheClient()
        {
            host.Close();

            Assert.Throws<AcceptSbrException>(() => Client());
        }
    }
}
