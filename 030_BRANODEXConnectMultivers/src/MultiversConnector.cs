/*
 * Connector that produces a trial balance for a financial year and period. getSaldiBalans checks
 * the stored credentials and administration, logs in for an access token and builds an API client
 * with it. It then fetches the trial balance and writes it as XML to the context's output path.
 * The format and properties come from static methods on the factory. CreateWebclient and
 * doTestConnector throw NotSupportedException.
 */
using BRANODEX.Configuration;
using System;

namespace BRANODEX.Connect.Multivers
{
    internal class MultiversConnector : IPMConnector
    {
        public MultiversConnector(MultiversConnectorFactory factory, IConnectorContext context)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        private MultiversConnectorFactory Factory { get; }
        private IConnectorContext Context { get; }

        /// <summary>
        /// Returns null on success, a Dutch notice when the period has no balances, or the
        /// exception message for any failure inside the try block. The NotConfiguredException
        /// checks run before the try, so those exceptions reach the caller instead of being turned
        /// into a message.
        /// </summary>
        public String getSaldiBalans(Int32 boekjaar, Int32 periode)
        {
            var connectorSettingsAccessor = Factory.GetConnectorSettingAccessor();
            if (!connectorSettingsAccessor.HasClientId() || !connectorSettingsAccessor.HasClientSecret())
            {
                throw new NotConfiguredException();
            }

            var settingAccessor = Factory.GetSettingAccessor();
            if (!settingAccessor.HasAdministrationId())
            {
                throw new NotConfiguredException();
            }

            try
            {
                var authorizationClient = Factory.CreateAuthorizationClient();

                // The access token's Value becomes the bearer header of the new API client.
                var accessToken = authorizationClient.Login(null);

                var apiClient = Factory.CreateApiClient(accessToken.Value);

                // The administration id is read only after login, from the setting checked above.
                var administration = settingAccessor.GetAdministration();

                var trialBalance = apiClient.GetTrialBalance(administration, boekjaar, periode);
                // With no balances, nothing is written to the output file.
                if (trialBalance.LedgerAccountBalances.Count == 0)
                {
                    return "De connector heeft voor deze periode geen resultaten ontvangen.";
                }

                // Writes to the path in the connector context.
                trialBalance.SerializeToXmlFile(Context.OutputFilePath);

                return null;
            }
            catch (Exception ex)
            {
                // Login, API and serialization failures all come back as plain text, so callers
                // must treat a non-null result as an error.
                return ex.Message;
            }
        }

        public CurrentFDF getFDFSettings() => MultiversConnectorFactory.GetFinancialDataFormat();

        public PMConnectorProperties getConnectorProperties() => MultiversConnectorFactory.GetProperties();

        public void CreateWebclient()
        {
            throw new NotSupportedException();
        }

        public String doTestConnector(Int32 boekjaar, Int32 periodeNummer = 0)
        {
            throw new NotSupportedException();
        }
    }
}
