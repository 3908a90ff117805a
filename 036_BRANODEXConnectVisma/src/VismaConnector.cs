/*
 * Implements the connector interface with one working operation, getSaldiBalans. It signs in, asks
 * the user for an end date, downloads account balances and accounts, maps them to a trial balance
 * and writes it as XML to the context's output path. All clients are built through the factory
 * passed in, and every other interface member throws NotSupportedException.
 */
using BRANODEX.Connect.Visma.Services;
using BRANODEX.Connect.Visma.Services.DataTransfer;
using BRANODEX.IdentityModel;
using System;
using System.Linq;

namespace BRANODEX.Connect.Visma
{
    public class VismaConnector : IPMConnector
    {
        public VismaConnector(VismaConnectorFactory factory, IConnectorContext context)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        private VismaConnectorFactory Factory { get; }
        private IConnectorContext Context { get; }


        #region IPMConnector Implementation
        /// <summary>
        /// Returns null on success and a message string otherwise: a fixed text when no balances
        /// came back, or the message of any exception, including the OperationCanceledException
        /// thrown when the dialog is dismissed without an end date.
        /// </summary>
        public string getSaldiBalans(int boekjaar, int periode)
        {
            try
            {
                var authorizationClient = Factory.CreateAuthorizationClient();
                // Sign-in happens before the dialog is shown, so it runs even if the user then
                // cancels.
                var accessToken = authorizationClient.Login(null);
                var apiClient = Factory.CreateApiClient(accessToken.Value);
                var viewModel = new SelectDateRangeWindowModel(boekjaar, periode, Context.NumberOfPeriods);
                var window = new SelectDateRangeWindow { DataContext = viewModel };
                if (window.ShowDialog() != true || viewModel.EndDate is null)
                {
                    throw new OperationCanceledException();
                }
                var endDate = viewModel.EndDate!.Value;
                var accountBalances = apiClient.GetAccountBalances(endDate).ToArray();
                // Accounts are fetched only when balances exist, which saves the paged account
                // requests for an empty period.
                if (accountBalances.Length == 0)
                {
                    return "De connector heeft voor deze periode geen resultaten ontvangen.";
                }
                var accounts = apiClient.GetAccounts().ToArray();
                // Account numbers are compared after stripping leading zeros, so an account
                // numbered "0400" matches a balance whose number converts to "400". The lookup
                // scans the whole account array for each balance and yields null when nothing
                // matches.
                var trialBalance = AccountBalanceMapper.MapToTrialBalance(accountBalances, accountNumber => accounts.FirstOrDefault(account => account.Number.TrimStart('0').Equals(accountNumber.ToString(), StringComparison.OrdinalIgnoreCase)));
                trialBalance.SerializeToXmlFile(Context.OutputFilePath);
                return null;
            }
            catch (Exception exception)
            {
                return exception.Message;
            }
        }

        public void CreateWebclient()
        {
            throw new NotSupportedException();
        }

        public CurrentFDF getFDFSettings()
        {
            throw new NotSupportedException();
        }

        public PMConnectorProperties getConnectorProperties()
        {
            throw new NotSupportedException();
        }

        public string doTestConnector(int boekjaar, int periodeNummer = 0)
        {
            throw new NotSupportedException();
        }
        #endregion
    }
}
