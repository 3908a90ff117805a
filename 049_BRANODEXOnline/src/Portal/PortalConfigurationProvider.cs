/*
 * Maps the same environment names that the identity provider uses to a portal base address. The
 * four named cases and a default each pair their address with one fixed scope string, and a new
 * configuration is built on every call.
 */
using System;
using System.Globalization;
using IPortalConfigurationProvider = BRANODEX.Online.Portal.IConfigurationProvider;
using IPortalConfiguration = BRANODEX.Online.Portal.IConfiguration;
using PortalConfiguration = BRANODEX.Online.Portal.Configuration;

namespace BRANODEX.Online.Portal
{
    internal class PortalConfigurationProvider : IPortalConfigurationProvider
    {
        /// <summary>
        /// Same string as the DefaultScope in the authorization client options in
        /// ServiceCollectionExtensions, so portal calls ask for the client's default scope.
        /// </summary>
        private const string Scope = "openid profile email multi-tenant.Portal.api offline_access";

        public PortalConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment)) throw new ArgumentNullException(nameof(environment));
            Environment = environment;
        }

        protected string Environment { get; }

        public IPortalConfiguration GetConfiguration()
        {
            IPortalConfiguration configuration;

            // Case-insensitive match; unknown values, including the "Production" fallback, reach
            // the default address.
            switch (Environment.ToLower(CultureInfo.InvariantCulture))
            {
                case "development":
                    configuration = new PortalConfiguration(new Uri("https://localhost:5007/"), Scope);
                    break;
                case "alneviadevelopment1":
                    configuration = new PortalConfiguration(new Uri("https://portal-dev1.vendor.example/"), Scope);
                    break;
                case "test":
                    configuration = new PortalConfiguration(new Uri("https://portal-tst.vendor.example/"), Scope);
                    break;
                case "acceptance":
                    configuration = new PortalConfiguration(new Uri("https://portal-acc.vendor.example/"), Scope);
                    break;
                default:
                    configuration = new PortalConfiguration(new Uri("https://portal.vendor.example/"), Scope);
                    break;
            }

            return configuration;
        }
    }
}
