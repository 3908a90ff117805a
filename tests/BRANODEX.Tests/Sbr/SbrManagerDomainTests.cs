using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.Xml;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.Base;
using BRANODEX.SBR.Manager.Domain;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Sbr
{
    /// <summary>
    /// Answers the SBR web service on its development address with the reply a test gives per operation.
    /// </summary>
    public sealed class LocalSbrWebService : IDisposable
    {
        private readonly HttpListener listener = new HttpListener();
        public readonly Dictionary<string, object> Replies = new Dictionary<string, object>();
        public readonly List<string> Requests = new List<string>();

        public LocalSbrWebService()
        {
            listener.Prefixes.Add("http://localhost:8734/");
            listener.Start();
            listener.BeginGetContext(Answer, null);
        }

        private void Answer(IAsyncResult result)
        {
            HttpListenerContext context;
            try { context = listener.EndGetContext(result); listener.BeginGetContext(Answer, null); }
            catch (ObjectDisposedException) { return; }
            catch (HttpListenerException) { return; }
            Requests.Add(new StreamReader(context.Request.InputStream).ReadToEnd());
            object reply = Replies[context.Request.Headers["SOAPAction"].Trim('"').Split('/').Last()];
            Message message = TypedMessageConverter.Create(reply.GetType(), "*", new XmlSerializerFormatAttribute()).ToMessage(reply, MessageVersion.Soap11);
            context.Response.ContentType = "text/xml; charset=utf-8";
            using (XmlWriter writer = XmlWriter.Create(context.Response.OutputStream))
                message.WriteMessage(writer);
            context.Response.Close();
        }

        public void Dispose() => listener.Close();
    }

    /// <summary>
    /// CommonService reads the SBR licence when it is made, and no test has one, so these tests call the service the
    /// way CommonService.createClient sets it up: its client on the address the settings choose.
    /// </summary>
    [Collection("ConfigService")]
    public class SbrManagerDomainTests : IDisposable
    {
        private readonly ConfigSandbox sandbox = new ConfigSandbox();
        private readonly LocalSbrWebService service = new LocalSbrWebService();
        private readonly WebServicesSBRSoapClient client;
        private readonly Authenticate credentials = new Authenticate { Licentie = "12345", EMail = "jan@kantoor.nl", Password = "fout" };

        public SbrManagerDomainTests()
        {
            sandbox.Server(("BRANODEX.Sbr.Environment", "development"), ("BRANODEX.Sbr.WebserviceAanmeldString", "SBR-Manager"));
            client = new WebServicesSBRSoapClient(new BasicHttpBinding(), new EndpointAddress(new SettingsInit().SbrWebServiceUri));
        }

        public void Dispose()
        {
            service.Dispose();
            sandbox.Dispose();
        }

        [Theory]
        [InlineData("Development", "http://localhost:8734/")]
        [InlineData("acceptance", "https://webservices-tp-acc.example/")]
        [InlineData("onbekend", "https://webservices-tp.example/")]
        public void ServiceAddressFollowsTheEnvironmentSetting(string environment, string address)
        {
            sandbox.Server(("BRANODEX.Sbr.Environment", environment));
            BRANODEX.Configuration.ConfigService.ReloadCurrent();

            Assert.StartsWith(address, new SettingsInit().SbrWebServiceUri.ToString());
        }

        [Fact]
        public void LoginWithWrongCredentialsIsRefused()
        {
            service.Replies["Aanmelden"] = new AanmeldenResponse(AanmeldenError.FoutOngeldigeCredentials);

            Assert.Equal(AanmeldenError.FoutOngeldigeCredentials, client.Aanmelden(credentials, AppParams.WebserviceAanmeldString));

            Assert.Contains("<herkomstAanmelding>SBR-Manager</herkomstAanmelding>", service.Requests[0]);
        }

        [Fact]
        public void SubmissionsAreListedAndSentToDigipoort()
        {
            service.Replies["GetAanleveringen"] = new GetAanleveringenResponse(new[] { new ServiceAanlevering { Ident = 4, KlantNummer = "87654321", BerichtSoort = BerichtSoort.OBAangifte, Tijdvak = 2 } });
            service.Replies["SendToDigipoort"] = new SendToDigipoortResponse(new AanleverResponse());

            ServiceAanlevering aanlevering = Assert.Single(client.GetAanleveringen(credentials, "87654321", BerichtSoort.Alle, new DateTime(2024, 1, 1)));
            Assert.Equal((4, BerichtSoort.OBAangifte, (int?)2), (aanlevering.Ident, aanlevering.BerichtSoort, aanlevering.Tijdvak));

            Assert.NotNull(client.SendToDigipoort(credentials, aanlevering.Ident));
            Assert.Contains("<ident>4</ident>", service.Requests[1]);
        }

        [Fact]
        public void CertificateIsUploadedWithItsContent()
        {
            service.Replies["SetCertificate"] = new SetCertificateResponse(true);
            var certificaat = new ServiceCertificaat { Naam = "PKIo kantoor", Certificate = new byte[] { 1, 2, 3 } };

            Assert.True(client.SetCertificate(credentials, BerichtSoort.Alle, certificaat));

            Assert.Contains(">AQID</", service.Requests[0]);
        }
    }
}
