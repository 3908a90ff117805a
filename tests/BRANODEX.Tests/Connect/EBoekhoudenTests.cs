using System;
using System.Linq;
using System.ServiceModel;
using BRANODEX.Connect.EBoekhouden.ServiceReference;
using BRANODEX.Connect.EBoekhouden.Services;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class EBoekhoudenTests
    {
        private const string Ns = "http://www.e-boekhouden.nl/soap";

        private static (int, string) Answer(string action, string body)
        {
            switch (action.Substring(Ns.Length + 1))
            {
                case "GetGrootboekrekeningen":
                    return (200, LocalService.Envelope($"<GetGrootboekrekeningenResponse xmlns=\"{Ns}\"><GetGrootboekrekeningenResult><ErrorMsg/><Rekeningen>"
                        + "<cGrootboekrekening><ID>1</ID><Code>1000</Code><Omschrijving>Kas</Omschrijving><Categorie>BAL</Categorie></cGrootboekrekening>"
                        + "<cGrootboekrekening><ID>2</ID><Code>8000</Code><Omschrijving>Omzet</Omschrijving><Categorie>VW</Categorie></cGrootboekrekening>"
                        + "</Rekeningen></GetGrootboekrekeningenResult></GetGrootboekrekeningenResponse>"));
                case "GetSaldo":
                    // The balance account is asked up to the end date only, the profit and loss account from the start date;
                    // a positive profit and loss balance is credit.
                    var saldo = body.Contains("<GbCode>1000</GbCode>") && !body.Contains("DatumVan") ? "250.254" : body.Contains("<DatumVan>2024-01-01T00:00:00</DatumVan>") ? "250.25" : "0";
                    return (200, LocalService.Envelope($"<GetSaldoResponse xmlns=\"{Ns}\"><GetSaldoResult><ErrorMsg/><Saldo>{saldo}</Saldo></GetSaldoResult></GetSaldoResponse>"));
                case "GetAdministraties":
                    return (200, LocalService.Envelope($"<GetAdministratiesResponse xmlns=\"{Ns}\"><GetAdministratiesResult><ErrorMsg><LastErrorCode>E003</LastErrorCode><LastErrorDescription>Sessie verlopen</LastErrorDescription></ErrorMsg></GetAdministratiesResult></GetAdministratiesResponse>"));
                default:
                    return (200, LocalService.Envelope($"<CloseSessionResponse xmlns=\"{Ns}\"/>"));
            }
        }

        private static Session Open(LocalService service) =>
            new Session(new soapAppSoapClient(new BasicHttpBinding(), new EndpointAddress(service.Uri)), "S1", "CODE2");

        [Fact]
        public void EachLedgerAccountGetsItsBalanceForTheDateRange()
        {
            using (var service = new LocalService(Answer))
            using (var session = Open(service))
            {
                var balances = session.GetLedgerAccounts().Select(a => a.GetBalance(new DateTime(2024, 1, 1), new DateTime(2024, 3, 31)).Map()).ToList();

                Assert.Equal(new[] { 250.25m, 0m }, new[] { balances[0].Debit, balances[0].Credit });
                Assert.Equal(new[] { 0m, 250.25m }, new[] { balances[1].Debit, balances[1].Credit });
            }
        }

        [Fact]
        public void AnErrorCodeInTheResultIsRaised()
        {
            using (var service = new LocalService(Answer))
            using (var session = Open(service))
            {
                var exception = Assert.Throws<ServiceClientException>(() => session.GetAdministration());
                Assert.Equal("E003", exception.ErrorCode);
                Assert.Equal("Sessie verlopen", exception.Message);
            }
        }
    }
}
