/*
 * Maps an environment name and a licensee number to a CRM configuration holding a base address and
 * an OpenID scope string. The environment is fixed at construction, and each GetConfiguration call
 * picks the host from it. Every branch builds the same scope: openid, profile, email, the
 * licensee's Crm.api scope and offline_access.
 */
using System;
using System.Globalization;
using CrmConfiguration = BRANODEX.Online.Crm.Configuration;

namespace BRANODEX.Online.Crm
{
    internal class CrmConfigurationProvider : ICrmConfigurationProvider
    {
        /// <summary>
        /// Rejects a null or empty environment up front, so GetConfiguration can lowercase it
        /// without a null check.
        /// </summary>
        public CrmConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }

            Environment = environment;
        }

        protected string Environment { get; }

        public ICrmConfiguration GetConfiguration(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber))
            {
                throw new ArgumentNullException(nameof(licenseeNumber));
            }

            ICrmConfiguration configuration = null;
            // Invariant lowercasing makes the match ignore case, so "Test" and "TEST" both select
            // the test host whatever the machine's culture.
            switch (Environment.ToLower(CultureInfo.InvariantCulture))
            {
                case "development":
                    configuration = new CrmConfiguration(new Uri("https://localhost:5009/"), $"openid profile email {licenseeNumber}.Crm.api offline_access");
                    break;

                // The development hosts ignore the licensee number, which still goes into the
                // scope.
                case "presentconnectiondevelopment1":
                    configuration = new CrmConfiguration(new Uri("https://tenant-dev1.customer-service.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access");
                    break;

                case "test":
                    configuration = new CrmConfiguration(new Uri("https://" + licenseeNumber + "-tst.customer-service.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access");
                    break;

                case "acceptance":
                    configuration = new CrmConfiguration(new Uri("https://" + licenseeNumber + "-acc.customer-service.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access");
                    break;

                // Any environment name not matched above lands here and uses the licensee host
                // with no suffix.
                default:
                    configuration = new CrmConfiguration(new Uri("https://" + licenseeNumber + ".customer-service.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access");
                    break;
            }

            return configuration;
        }
    }
}
