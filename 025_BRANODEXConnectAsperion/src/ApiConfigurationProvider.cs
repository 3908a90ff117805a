using System;
using System.Globalization;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// Supplies the API configuration for the chosen environment; only "test", in any letter case, selects
    /// the sandbox, like the identity configuration.
    /// </summary>
    internal class ApiConfigurationProvider
    {
        public ApiConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }

            Environment = environment;
        }

        protected string Environment { get; }

        public ApiConfiguration GetConfiguration()
        {
            var test = Environment.ToLower(CultureInfo.InvariantCulture) == "test";
            return new ApiConfiguration
            {
                Uri = new Uri(test ? "https://api-sandbox.asperion.nl/v1/" : "https://api.asperion.nl/v1/"),
                ClientId = "<client-id>",
                ClientSecret = "<client-secret>",
                DefaultScope = "openid profile operations administrations asperion-api offline_access"
            };
        }
    }
}
