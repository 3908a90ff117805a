using System;
using System.Linq;
using System.Reflection;
using BRANODEX.Connect.Yuki;
using BRANODEX.Connect.Yuki.Services;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class YukiTests
    {
        private const string Ns = "http://www.theyukicompany.com/";

        private static (int, string) Answer(string action, string body, string session)
        {
            switch (action.Substring(Ns.Length))
            {
                case "Authenticate":
                    return (200, LocalService.Envelope($"<AuthenticateResponse xmlns=\"{Ns}\"><AuthenticateResult>{session}</AuthenticateResult></AuthenticateResponse>"));
                case "GLAccountBalance":
                    return (200, LocalService.Envelope($"<GLAccountBalanceResponse xmlns=\"{Ns}\"><GLAccountBalanceResult><GLAccountBalance xmlns=\"urn:xmlns:http://www.theyukicompany.com:glaccountbalance\">"
                        + "<GLAccount code=\"10000\"><Description>Kas</Description><Amount>75.50</Amount></GLAccount>"
                        + "<GLAccount code=\"80000\"><Description>Omzet</Description><Amount>-75.50</Amount></GLAccount>"
                        + "<GLAccount code=\"11000\"><Description>Bank</Description><Amount>0</Amount></GLAccount>"
                        + "</GLAccountBalance></GLAccountBalanceResult></GLAccountBalanceResponse>"));
                default:
                    return (200, LocalService.Envelope($"<GetRGSSchemeResponse xmlns=\"{Ns}\"><GetRGSSchemeResult><RGSEntry><YukiCode>80000</YukiCode><RgsReferenceCode>WOmzNop</RgsReferenceCode></RGSEntry></GetRGSSchemeResult></GetRGSSchemeResponse>"));
            }
        }

        [Fact]
        public void TheAccessKeyOpensTheBalancesAndRgsCodesOfTheAdministration()
        {
            using (var service = new LocalService((action, body) => Answer(action, body, "S1")))
            {
                var client = new ClientFactory(service.Uri, service.Uri).CreateClient("sleutel");

                var accounts = client.GetAccountBalance("ADM", new DateTime(2024, 3, 31)).GLAccounts;
                var rgs = client.GetRgsMappings("ADM").ToList();

                Assert.Equal(new[] { 75.50m, 0m, 0m, 75.50m }, new[] { accounts[0].Debit, accounts[0].Credit, accounts[1].Debit, accounts[1].Credit });
                Assert.Equal(new[] { "10000", "Kas" }, new[] { accounts[0].Code, accounts[0].Description });
                Assert.Equal("WOmzNop", rgs.Single(m => m.Code == "80000").RgsCode);
            }
        }

        [Fact]
        public void TheConnectorWritesTheAccountsWithABalanceAndTheirRgsCodes()
        {
            // getSaldiBalans first asks the date in a WPF window, which Mono can't show: its steps after that run here.
            using (var service = new LocalService((action, body) => Answer(action, body, "S1")))
            using (var context = new TestContext())
            {
                var settings = new MemorySettings();
                settings.SetValueOf("AccessKey", "sleutel").SetValueOf("AdministrationId", "ADM");
                var connector = new YukiConnector(context, settings, new ClientFactory(service.Uri, service.Uri));
                const BindingFlags flags = BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Static;
                var trialBalance = typeof(YukiConnector).GetMethod("GetTrialBalance", flags).Invoke(connector, new object[] { new DateTime(2024, 3, 31) });
                typeof(YukiConnector).GetMethod("SerializeToFile", flags).MakeGenericMethod(typeof(TrialBalance)).Invoke(null, new[] { trialBalance, context.OutputFilePath });

                var rows = context.Rows().ToList();
                var format = YukiConnectorFactory.GetFinancialDataFormat();
                Assert.Equal(new[] { "10000", null, "Kas", "75.50", "0" }, new[] { "Code", "RgsCode", "Description", "Debit", "Credit" }.Select(n => (string)rows[0].Element(n)));
                Assert.Equal(new[] { "80000", "WOmzNop", "75.50" }, new[] { format.JournalCodeFormat, format.RgsCodeFormat, format.AmountCreditFormat }.Select(n => (string)rows[1].Element(n)));
                Assert.Equal(2, rows.Count);
            }
        }

        [Fact]
        public void AnUnknownAccessKeyGivesNoSession()
        {
            using (var service = new LocalService((action, body) => Answer(action, body, "")))
            {
                Assert.Throws<UnauthorizedAccessException>(() => new ClientFactory(service.Uri, service.Uri).CreateClient("fout"));
            }
        }
    }
}
