using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Security;
using System.Net;
using System.Text;
using System.Xml.Linq;
using BRANODEX.Services.Statistics;
using Xunit;

namespace BRANODEX.Tests.BaseLayer
{
    [Collection("ConfigService")]
    public class StatisticsTests
    {
        [Fact]
        public void UsageTokenCarriesTheRecordAndTheSenderEncrypted()
        {
            var record = new serviceBbUsageRecord { LicentieNummer = "L-1001", FdfNaam = "Exact", Boekjaar = 2024 };

            string token = TokenService.CreateTokenBbUsage(record, StatisticsSenderAthentication.TordeLix, "tijd");

            Assert.DoesNotContain("L-1001", token);
            StatisticsTokenBbUsage read = TokenService.decryptToken<StatisticsTokenBbUsage>(token);
            Assert.Equal(("tijd", "L-1001", "Exact", 2024), (read.ServerTimeToken, read.BbUsageRecord.LicentieNummer, read.BbUsageRecord.FdfNaam, read.BbUsageRecord.Boekjaar));
            Assert.Equal(StatisticsSenderAthentication.TordeLix, TokenService.IsValidSenderAuth(read.SenderIdentification));
        }

        [Theory]
        [InlineData("Development", StatisticsServiceLocatie.Ontwikkel)]
        [InlineData("test", StatisticsServiceLocatie.Acceptatie)]
        [InlineData("ACCEPTANCE", StatisticsServiceLocatie.Acceptatie)]
        [InlineData("Production", StatisticsServiceLocatie.Productie)]
        [InlineData("onbekend", StatisticsServiceLocatie.Productie)]
        public void ServiceLocationFollowsTheEnvironmentSetting(string environment, StatisticsServiceLocatie expected)
        {
            using (new ConfigSandbox(("BRANODEX.Statistiek.Environment", environment)))
            {
                Assert.Equal(expected, PmrStatisticsService.GetStatisticsServiceLocatie());
            }
        }

        /// <summary>
        /// The development environment points the client at https://localhost:44321; a local HttpListener answers
        /// there with a certificate that Mono's makecert made for the test.
        /// </summary>
        [Fact]
        public void SaldibalansStatisticsAreSentAsTokenToTheStatisticsServer()
        {
            string certificates = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener");
            Directory.CreateDirectory(certificates);
            if (!File.Exists(Path.Combine(certificates, "44321.cer")))
                Process.Start(new ProcessStartInfo("makecert", $"-r -n CN=localhost -sv \"{certificates}/44321.pvk\" \"{certificates}/44321.cer\"") { UseShellExecute = false, RedirectStandardOutput = true }).WaitForExit();
            var requests = new List<(string Action, string Value)>();
            var listener = new HttpListener();
            listener.Prefixes.Add("https://localhost:44321/");
            listener.Start();
            listener.BeginGetContext(Answer, null);
            void Answer(IAsyncResult result)
            {
                HttpListenerContext context = listener.EndGetContext(result);
                XNamespace tempuri = "http://tempuri.org/";
                string action = context.Request.Headers["SOAPAction"].Trim('"').Substring("http://tempuri.org/IPmStatisticsService/".Length);
                requests.Add((action, XDocument.Load(context.Request.InputStream).Descendants(tempuri + "value").Single().Value));
                var body = new XElement(tempuri + (action + "Response"), action == "GetServerTimeToken" ? new XElement(tempuri + "GetServerTimeTokenResult", "tijd-1") : null);
                byte[] answer = Encoding.UTF8.GetBytes(new XElement(Soap + "Envelope", new XElement(Soap + "Body", body)).ToString());
                context.Response.ContentType = "text/xml; charset=utf-8";
                context.Response.OutputStream.Write(answer, 0, answer.Length);
                context.Response.Close();
                listener.BeginGetContext(Answer, null);
            }
            RemoteCertificateValidationCallback validation = ServicePointManager.ServerCertificateValidationCallback;
            ServicePointManager.ServerCertificateValidationCallback = (sender, certificate, chain, errors) => true;
            try
            {
                using (new ConfigSandbox(("BRANODEX.Statistiek.Environment", "development")))
                {
                    var service = new PmrStatisticsService(StatisticsSenderAthentication.TordeLix, PmrStatisticsService.GetStatisticsServiceLocatie());
                    string serverTime = service.getServerTimeToken();
                    service.sendSaldibalansStatistics(new serviceBbUsageRecord { LicentieNummer = "L-1001", Periode = 3 }, serverTime);
                }
            }
            finally
            {
                ServicePointManager.ServerCertificateValidationCallback = validation;
                listener.Close();
            }

            Assert.Equal(("GetServerTimeToken", "TordeLix"), (requests[0].Action, Encoding.UTF8.GetString(Convert.FromBase64String(requests[0].Value))));
            Assert.Equal("SetBbUsageRecord", requests[1].Action);
            StatisticsTokenBbUsage token = TokenService.decryptToken<StatisticsTokenBbUsage>(requests[1].Value);
            Assert.Equal(("tijd-1", "L-1001", 3), (token.ServerTimeToken, token.BbUsageRecord.LicentieNummer, token.BbUsageRecord.Periode));
            Assert.NotNull(token.BbUsageRecord.WindowsVersie);
        }

        private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
    }
}
