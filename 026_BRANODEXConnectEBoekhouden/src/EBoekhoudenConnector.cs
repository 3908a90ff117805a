/*
 * Builds a trial-balance export for a chosen date range. getSaldiBalans checks that the three
 * credential settings exist and asks the user for a start and end date in a modal dialog.
 * GetTrialBalance then opens a service session with those credentials and collects the nonzero
 * balance of each ledger account. SerializeToFile writes the result as XML to the context's output
 * path. The other four interface methods shown throw NotSupportedException.
 */
using System;
using System.IO;
using System.Text;
using System.Windows;
using System.Xml.Serialization;
using BRANODEX.Configuration;
using BRANODEX.Connect.EBoekhouden.Services;
using BRANODEX.CompositeControls;
using Session = BRANODEX.Connect.EBoekhouden.Services.Session;

namespace BRANODEX.Connect.EBoekhouden
{
    class EBoekhoudenConnector : IPMConnector
    {
        public EBoekhoudenConnector(IConnectorContext context, ISettingAccessor settingAccessor, IServiceClient serviceClient)
        {
            Context = context ?? throw new ArgumentNullException(nameof(context));
            SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
            ServiceClient = serviceClient ?? throw new ArgumentNullException(nameof(serviceClient));
        }

        private IConnectorContext Context { get; }

        private ISettingAccessor SettingAccessor { get; }

        private IServiceClient ServiceClient { get; }

        public PMConnectorProperties getConnectorProperties()
        {
            throw new NotSupportedException();
        }

        public CurrentFDF getFDFSettings()
        {
            throw new NotSupportedException();
        }

        public void CreateWebclient()
        {
            throw new NotSupportedException();
        }

        public string doTestConnector(int boekjaar, int periodeNummer = 0)
        {
            throw new NotSupportedException();
        }

        public string getSaldiBalans(int boekjaar, int periode)
        {
            // All three credentials must be present before the dialog opens, so a half-configured
            // connector fails with NotConfiguredException instead of contacting the service.
            if (!SettingAccessor.Has("UserName") || 
                !SettingAccessor.Has("SecurityCode1") || 
                !SettingAccessor.Has("SecurityCode2"))
            {
                throw new NotConfiguredException();
            }

            var viewModel = new SelectDateRangeViewModel(boekjaar, periode, Context.NumberOfPeriods);
            var view = new SelectDateRangeView(viewModel, Application.Current.MainWindow);
            // ShowDialog returns a nullable bool, and GetValueOrDefault turns both null and false
            // into a cancellation.
            if (!view.ShowDialog().GetValueOrDefault())
            {
                throw new OperationCanceledException();
            }

            // Value throws InvalidOperationException if the view model still holds a null date
            // after the dialog was accepted.
            var trialBalance = GetTrialBalance(viewModel.StartDate.Value, viewModel.EndDate.Value);
            // Because zero balances are filtered out in GetTrialBalance, an empty list means
            // nothing was written, and the Dutch message is returned instead of a file.
            if (trialBalance.LedgerAccountBalances.Count > 0)
            {
                SerializeToFile(trialBalance, Context.OutputFilePath);
            }
            else
            {
                return $"De connector heeft voor deze periode geen resultaten ontvangen.";
            }

            // Null is returned once the file has been written, while a string return carries a
            // message for the user.
            return null;
        }

        private TrialBalance GetTrialBalance(DateTime startDate, DateTime endDate)
        {
            var trialBalance = new TrialBalance();

            // create session and get data
            using (var session = ServiceClient.CreateSession(SettingAccessor.ValueOf<string>("UserName"),
                SettingAccessor.ValueOf<string>("SecurityCode1"),
                SettingAccessor.ValueOf<string>("SecurityCode2")))
            {
                // The session is disposed only after every account's balance has been read,
                // because all of those calls happen inside the using block.
                var ledgerAccounts = session.GetLedgerAccounts();
                foreach (var ledgerAccount in ledgerAccounts)
                {
                    var ledgerAccountBalance = ledgerAccount.GetBalance(startDate, endDate);
                    // Accounts whose balance is exactly 0 for the range are left out. For example,
                    // an account with equal debit and credit movements produces no row.
                    if (ledgerAccountBalance.GetBalance() != 0)
                    {
                        trialBalance.LedgerAccountBalances.Add(LedgerAccountBalanceMapper.Map(ledgerAccountBalance));
                    }
                }
            }

            return trialBalance;
        }

        private static void SerializeToFile<T>(T value, string path)
        {
            var serializer = new XmlSerializer(typeof(T));
            // FileMode.Create replaces any existing file at the path, so each run overwrites the
            // previous export.
            using (var fileStream = new FileStream(path, FileMode.Create, FileAccess.Write))
            {
                // Disposing the writer flushes it, so the XML is complete on disk before the file
                // stream closes.
                using (var writer = new StreamWriter(fileStream, Encoding.UTF8))
                {
                    serializer.Serialize(writer, value);
                }
            }
        }
    }
}
