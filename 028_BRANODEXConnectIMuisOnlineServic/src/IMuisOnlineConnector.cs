using System;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// Signs in on the configured environment, reads the ledger balances of the year up to the period and
    /// writes them as an XML trial balance to the context's output file.
    /// </summary>
    internal class IMuisOnlineConnector : IPMConnector
    {
        public IMuisOnlineConnector(IConnectorContext context, ISettingAccessor settingAccessor, IServiceClient serviceClient)
        {
            Context = context ?? throw new ArgumentNullException(nameof(context));
            SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
            ServiceClient = serviceClient ?? throw new ArgumentNullException(nameof(serviceClient));
        }

        private IConnectorContext Context { get; }
        private ISettingAccessor SettingAccessor { get; }
        private IServiceClient ServiceClient { get; }

        /// <summary>
        /// Returns null with the file written, or a message when there are no balances or the service refuses.
        /// </summary>
        public string getSaldiBalans(int boekjaar, int periode)
        {
            if (!SettingAccessor.HasEnvironmentCode())
            {
                throw new NotConfiguredException();
            }

            try
            {
                using (var session = ServiceClient.CreateSession(SettingAccessor.GetEnvironmentCode()))
                {
                    var trialBalance = session.GetTrialBalance(boekjaar, periode);
                    if (trialBalance.LedgerAccountBalances.Count == 0)
                    {
                        return "De connector heeft voor deze periode geen resultaten ontvangen.";
                    }
                    trialBalance.SerializeToXmlFile(Context.OutputFilePath);
                }
            }
            catch (ServiceClientException ex)
            {
                return ex.Message;
            }
            return null;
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
