/*
 * Produces a trial balance for one book year and period. It first confirms that an administration
 * is stored. It then logs in through the factory's authorization client and builds an API client
 * with the returned token. Next it fetches the grouped ledgers and writes the mapped trial balance
 * as XML to the context's output path. The result is a string, null on success and a message
 * otherwise, and the other interface members throw NotSupportedException.
 */
using System;

using BRANODEX.Configuration;
using System.Linq;

namespace BRANODEX.Connect.Asperion
{
    internal class AsperionConnector : IPMConnector
    {
        public AsperionConnector(AsperionConnectorFactory factory, IConnectorContext context)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        private AsperionConnectorFactory Factory { get; }
        private IConnectorContext Context { get; }

        public string getSaldiBalans(int boekjaar, int periode)
        {
            // This check sits outside the try, so a missing administration escapes as
            // NotConfiguredException instead of becoming a returned message.
            if (!Factory.GetSettingAccessor().HasAdministration())
            {
                throw new NotConfiguredException();
            }

            try
            {
                var authorizationClient = Factory.CreateAuthorizationClient();

                var accessToken = authorizationClient.Login(null);

                var apiClient = Factory.CreateApiClient(accessToken.Value);

                var ledgers = apiClient.GetLegersGrouped(boekjaar, periode).ToArray();

                // An empty result is reported as a message, and no output file is written in that
                // case.
                if (ledgers.Length == 0)
                {
                    return "De connector heeft voor deze periode geen resultaten ontvangen.";
                }

                var trialBalance = TrialBalanceMapper.MapToTrialBalance(ledgers);

                trialBalance.SerializeToXmlFile(Context.OutputFilePath);

                // Null means success to the caller.
                return null;
            }
            catch (Exception exception)
            {
                // Failures from login, the API call, mapping or file writing are all caught here
                // and turned into their message text.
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

        public string doTestConnector(int boekjaar, int periodeNummer = default)
        {
            throw new NotSupportedException();
        }
    }
}
