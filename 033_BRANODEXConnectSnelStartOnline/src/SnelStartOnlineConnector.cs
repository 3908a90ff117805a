/*
 * Runs the trial balance export for a chosen fiscal year and period. getSaldiBalans first checks
 * that a client key is stored, then asks the user for a date range in a dialog. It exchanges the
 * key for an access token, fetches the column balance report through ApiClient and writes the
 * result as XML to the context's output path. It returns null after writing a file, or a Dutch
 * message when the period has no rows. The remaining interface members throw
 * NotSupportedException.
 */
using System;
using System.Text;
using System.Xml.Serialization;
using System.IO;

namespace BRANODEX.Connect.SnelStartOnline
{
    class SnelStartOnlineConnector : IPMConnector
    {
        public SnelStartOnlineConnector(SnelStartOnlineConnectorFactory factory, IConnectorContext context)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        private SnelStartOnlineConnectorFactory Factory { get; }
        private IConnectorContext Context { get; }

        public string getSaldiBalans(int boekjaar, int periode)
        {
            var settingAccessor = Factory.GetSettingAccessor();

            if (!settingAccessor.HasClientKey())
            {
                throw new NotConfiguredException();
            }

            var viewModel = new SelectDateRangeViewModel(boekjaar, periode, Context.NumberOfPeriods);
            var view = new SelectDateRangeView
            {
                DataContext = viewModel
            };

            // Closing the dialog without confirming, or leaving the start or end date empty, stops
            // the export with OperationCanceledException.
            if (view.ShowDialog().GetValueOrDefault(false) == false)
            {
                throw new OperationCanceledException();
            }

            if (!viewModel.StartDate.HasValue || !viewModel.EndDate.HasValue)
            {
                throw new OperationCanceledException();
            }

            var startDate = viewModel.StartDate.Value;
            var endDate = viewModel.EndDate.Value;

            var authorizationClient = Factory.CreateAuthorizationClient();
            var clientKey = settingAccessor.GetClientKey();
            // The token comes first because the API client is built around the token's value.
            var accessToken = authorizationClient.GetClientKeyToken(clientKey);

            var apiClient = Factory.CreateApiClient(accessToken.Value);
            var trialBalance = apiClient.GetTrialBalance(startDate, endDate);

            // An empty report writes no file, so any earlier output file at that path is left as
            // it was.
            if (trialBalance.LedgerAccountBalances.Count > 0)
            {
                SerializeToFile(trialBalance, Context.OutputFilePath);
            }
            else
            {
                return "De connector heeft voor deze periode geen resultaten ontvangen.";
            }

            return null;
        }

        private static void SerializeToFile<T>(T value, string path)
        {
            var serializer = new XmlSerializer(typeof(T));

            // FileMode.Create truncates an existing file, and Encoding.UTF8 writes a byte order
            // mark before the XML.
            using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write))
            using (var writer = new StreamWriter(stream, Encoding.UTF8))
            {
                serializer.Serialize(writer, value);
            }
        }

        public void CreateWebclient()
        {
            throw new NotSupportedException();
        }

        public string doTestConnector(int boekjaar, int periodeNummer = 0)
        {
            throw new NotSupportedException();
        }

        public PMConnectorProperties getConnectorProperties()
        {
            throw new NotSupportedException();
        }

        public CurrentFDF getFDFSettings()
        {
            throw new NotSupportedException();
        }
    }
}
