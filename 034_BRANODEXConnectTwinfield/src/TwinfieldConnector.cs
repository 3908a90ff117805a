/*
 * Fetches a trial balance for one fiscal year and period from Twinfield and writes it as XML to
 * the output path the host context supplies. getSaldiBalans reads the company code and regime from
 * the factory's settings and logs in with the default scope. It then introspects the token to find
 * the cluster URI and queries ledger account balances through an API client built for that
 * cluster. The balances are mapped into TrialBalance/LedgerAccountBalance objects and serialized
 * with XmlSerializer. The other connector members throw NotSupportedException.
 */
using BRANODEX.IdentityModel;
using System;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Connect.Twinfield
{
    internal class TwinfieldConnector : IPMConnector
    {
        private TwinfieldConnectorFactory Factory { get; }
        private IConnectorContext Context { get; }

        public TwinfieldConnector(TwinfieldConnectorFactory factory, IConnectorContext context)
        {
            this.Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            this.Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        /// <summary>
        /// Returns null once the file is written, or a message string when the API returns no
        /// balances, so callers must tell null apart from text; it throws NotConfiguredException
        /// before any network call if company code or regime is missing.
        /// </summary>
        public string getSaldiBalans(int boekjaar, int periode)
        {
            var settingAccessor = this.Factory.GetSettingAccessor();
            if (!settingAccessor.HasCompanyCode() || !settingAccessor.HasRegime())
            {
                throw new NotConfiguredException();
            }

            var companyCode = settingAccessor.GetCompanyCode();
            var regime = settingAccessor.GetRegime(Twinfield.Regime.Generic);

            try
            {
                var authorizationClient = this.Factory.CreateAuthorizationClient();
                var token = authorizationClient.Login(this.Factory.GetClientOptions().DefaultScope);

                // Retrieve introspection data.
                var introspectionData = authorizationClient.IntrospectToken(token.Value);
                // The introspection result supplies the cluster URI used as the SOAP endpoint
                // base, so the balance query cannot happen before this step.
                var clusterUri = introspectionData.GetClusterUri();

                // Create API client
                using var apiClient = this.Factory.CreateApiClient(clusterUri, token.Value);
                // ToList materializes the result once, so the Count check and the mapping below do
                // not enumerate the API result twice.
                var accountBalances = apiClient.GetLedgerAccountBalances(companyCode, boekjaar, periode, regime).ToList();
                if (accountBalances.Count == 0)
                {
                    // On an empty result no file is written or overwritten; only this message is
                    // returned.
                    return "De connector heeft voor deze periode geen resultaten ontvangen.";
                }

                // Serialize result to file
                SerializeToFile(new TrialBalance
                {
                    // Map account balances
                    LedgerAccountBalances = accountBalances.Select(b => new LedgerAccountBalance
                    {
                        Code = b.Code,
                        Description = b.Description,
                        Debit = b.Debit,
                        Credit = b.Credit
                    }).ToList()
                },
                this.Context.OutputFilePath);
            }
            catch (ApiClientException ex) when (ex.Message == "De volgende fouten zijn opgetreden bij de kolommen: De waarde van het 'regime' attribuut mag alleen 'generic' zijn.")
            {
                // The filter matches the exact API error text, so any other ApiClientException
                // propagates unchanged; this one becomes a ConfigurationException that keeps the
                // original as its inner exception.
                throw new ConfigurationException("Alleen het generieke regime is beschikbaar voor deze administratie.", ex);
            }

            return null;
        }

        private static void SerializeToFile<T>(T value, string path)
        {
            var serializer = new XmlSerializer(typeof(T));
            // FileMode.Create truncates an existing file, so each run replaces the previous output
            // completely.
            using var fileStream = new FileStream(path, FileMode.Create, FileAccess.Write);
            using var streamWriter = new StreamWriter(fileStream, System.Text.Encoding.UTF8);
            serializer.Serialize(streamWriter, value);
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
