/*
 * Maps an environment name and a licensee number to a DigiRecord configuration holding a base
 * address and an OpenID scope string. The environment is fixed at construction, and each
 * GetConfiguration call chooses the host from it. Every branch asks for openid, profile, email,
 * the licensee's DigiRecord.api scope and offline_access.
 */
using System;
using DigiRecordConfiguration = BRANODEX.Online.DigiRecord.Configuration;

namespace BRANODEX.Online.DigiRecord
{
    internal class DigiRecordConfigurationProvider : IDigiRecordConfigurationProvider
    {
        /// <summary>
        /// A null or empty environment is rejected here, so the later lowercasing needs no null
        /// check.
        /// </summary>
        public DigiRecordConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }

            Environment = environment;
        }

        protected string Environment { get; }

        public IDigiRecordConfiguration GetConfiguration(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber))
            {
                throw new ArgumentNullException(nameof(licenseeNumber));
            }

            IDigiRecordConfiguration configuration = null;
            // The invariant culture keeps the match independent of the machine's culture;
            // "Acceptance" and "ACCEPTANCE" both pick the acceptance host.
            switch (Environment.ToLower(System.Globalization.CultureInfo.InvariantCulture))
            {
                case "development":
                    configuration = new DigiRecordConfiguration(new Uri("https://localhost:5005/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access");
                    break;

                // The development hosts do not include the licensee number, but the scope still
                // does.
                case "presentconnectiondevelopment1":
                    configuration = new DigiRecordConfiguration(new Uri("https://tenant-dev1.archive-service.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access");
                    break;

                case "test":
                    configuration = new DigiRecordConfiguration(new Uri("https://" + licenseeNumber + "-tst.archive-service.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access");
                    break;

                case "acceptance":
                    configuration = new DigiRecordConfiguration(new Uri("https://" + licenseeNumber + "-acc.archive-service.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access");
                    break;

                // Any environment name not matched above falls through to the licensee host with
                // no suffix.
                default:
                    configuration = new DigiRecordConfiguration(new Uri("https://" + licenseeNumber + ".archive-service.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access");
                    break;
            }

            return configuration;
        }
    }
}
