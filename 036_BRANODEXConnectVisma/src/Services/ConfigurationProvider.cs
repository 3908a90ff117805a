/*
 * Chooses the API configuration for an environment name: "test", in any letter case, selects one
 * set of client values, and every other name, including the "Production" default read by the
 * factory, selects the other.
 */
using System;
using System.Globalization;

namespace BRANODEX.Connect.Visma.Services
{
    internal class ConfigurationProvider
    {
        /// <summary>
        /// Null or empty names are rejected here, so GetConfiguration can call ToLower without a
        /// null check.
        /// </summary>
        public ConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }
            Environment = environment;
        }

        protected string Environment { get; }

        public Configuration GetConfiguration()
        {
            // Both branches use the same base address and scope; they differ only in the client id
            // and secret passed to Configuration, which rejects empty values.
            if (Environment.ToLower(CultureInfo.InvariantCulture) == "test")
            {
                var consumptionUri = new Uri(@"https://eaccountingapi.vismaonline.com/");
                var clientId = @"YOUR_SANDBOX_CLIENT_ID";
                var clientSecret = @"YOUR_SANDBOX_CLIENT_SECRET";
                var defaultScope = @"ea:api ea:sales_readonly ea:accounting_readonly offline_access";
                return new Configuration(consumptionUri, clientId, clientSecret, defaultScope);
            }
            else
            {
                var consumptionUri = new Uri(@"https://eaccountingapi.vismaonline.com/");
                var clientId = @"YOUR_CLIENT_ID";
                var clientSecret = @"YOUR_CLIENT_SECRET";
                var defaultScope = @"ea:api ea:sales_readonly ea:accounting_readonly offline_access";
                return new Configuration(consumptionUri, clientId, clientSecret, defaultScope);
            }
        }
    }
}
