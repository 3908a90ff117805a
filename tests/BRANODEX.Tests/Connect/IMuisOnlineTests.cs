using System;
using System.Linq;
using System.Security;
using BRANODEX.Connect.IMuisOnline;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class IMuisOnlineTests
    {
        private const string Ns = "https://cloudswitch.imuisonline.com/";
        private string _selection;

        private (int, string) Answer(string action, string body, bool loginSucceeds)
        {
            switch (action.Substring(Ns.Length))
            {
                case "Login":
                    return (200, LocalService.Envelope($"<LoginResponse xmlns=\"{Ns}\"><LoginResult>{(loginSucceeds ? "true" : "false")}</LoginResult><SessionId>S1</SessionId><Foutmelding>Onbekende omgeving</Foutmelding></LoginResponse>"));
                case "GetStamtabelRecords":
                    _selection = body;
                    var records = "<NewDataSet><GRBSALDI><REKNR>1000</REKNR><OMSCHR>Kas</OMSCHR><PN>1</PN><DEBET>100.00</DEBET><CREDIT>0</CREDIT></GRBSALDI>"
                        + "<GRBSALDI><REKNR>1000</REKNR><OMSCHR>Kas</OMSCHR><PN>2</PN><DEBET>0</DEBET><CREDIT>40.00</CREDIT></GRBSALDI>"
                        + "<GRBSALDI><REKNR>8000</REKNR><OMSCHR>Omzet</OMSCHR><PN>2</PN><DEBET>0</DEBET><CREDIT>60.00</CREDIT></GRBSALDI></NewDataSet>";
                    return (200, LocalService.Envelope($"<GetStamtabelRecordsResponse xmlns=\"{Ns}\"><GetStamtabelRecordsResult>true</GetStamtabelRecordsResult><Records>{SecurityElement.Escape(records)}</Records></GetStamtabelRecordsResponse>"));
                default:
                    return (200, LocalService.Envelope($"<LogoutResponse xmlns=\"{Ns}\"><LogoutResult>true</LogoutResult></LogoutResponse>"));
            }
        }

        private static string Run(LocalService service, TestContext context)
        {
            var settings = new MemorySettings();
            settings.SetEnvironmentCode("OMG01");
            return new IMuisOnlineConnector(context, settings, new ServiceClient(service.Uri)).getSaldiBalans(2024, 2);
        }

        [Fact]
        public void TheBalancesOfTheYearUpToThePeriodAreWrittenPerAccount()
        {
            using (var service = new LocalService((action, body) => Answer(action, body, true)))
            using (var context = new TestContext())
            {
                Assert.Null(Run(service, context));

                var rows = context.Rows().ToList();
                Assert.Equal(new[] { "1000", "60.00", "0" }, new[] { "Code", "Debit", "Credit" }.Select(n => (string)rows[0].Element(n)));
                Assert.Equal("60.00", (string)rows[1].Element("Credit"));
                Assert.Contains("&lt;WHEREVALUES&gt;2024,2&lt;/WHEREVALUES&gt;", _selection);
            }
        }

        [Fact]
        public void ARefusedLoginIsReportedWithItsMessage()
        {
            using (var service = new LocalService((action, body) => Answer(action, body, false)))
            using (var context = new TestContext())
            {
                Assert.Equal("Onbekende omgeving", Run(service, context));
            }
        }
    }
}
