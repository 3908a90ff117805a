/*
 * Returns the Portal service base address and OAuth scope string for the environment fixed at
 * construction. The scope is identical in every arm and names a multi-tenant API instead of a
 * licensee, so GetConfiguration needs no argument.
 */
using System;
using System.Globalization;

namespace BRANODEX.Online.Portal
{
    internal class ConfigurationProvider : IConfigurationProvider
    {
        public ConfigurationProvider(string environment)
        {
            // Null and empty values both throw ArgumentNullException.
            if (string.IsNullOrEmpty(environment)) { throw new ArgumentNullException(nameof(environment)); }
            Environment = environment;
        }

        protected string Environment { get; }

        /// <summary>
        /// The environment is lowercased with the invariant culture before matching; unlisted names
        /// fall through to the production-style host.
        /// </summary>
        public IConfiguration GetConfiguration()
            => Environment.ToLower(CultureInfo.InvariantCulture) switch
            {
                "development" => new Configuration(new Uri("https://localhost:5007/"), "openid profile email multi-tenant.Portal.api offline_access"),
                "alneviadevelopment1" => new Configuration(new Uri("https://portal-dev1.platform.example/"), "openid profile email multi-tenant.Portal.api offline_access"),
                "test" => new Configuration(new Uri("https://portal-tst.platform.example/"), "openid profile email multi-tenant.Portal.api offline_access"),
                "acceptance" => new Configuration(new Uri("https://portal-acc.platform.example/"), "openid profile email multi-tenant.Portal.api offline_access"),
                _ => new Configuration(new Uri("https://portal.platform.example/"), "openid profile email multi-tenant.Portal.api offline_access"),
            };
    }
}
