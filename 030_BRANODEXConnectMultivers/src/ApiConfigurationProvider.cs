using System;
using System.Globalization;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    /// Supplies the API address for the sandbox or the production API, chosen by the environment name like
    /// the identity configuration.
    /// </summary>
    internal class ApiConfigurationProvider
    {
        public ApiConfigurationProvider(String environment)
        {
            if (String.IsNullOrEmpty(environment)) throw new ArgumentNullException(nameof(environment));

            Environment = environment;
        }

        protected String Environment { get; }

        public ApiConfiguration GetConfiguration()
        {
            var test = Environment.ToLower(CultureInfo.InvariantCulture) == "test";
            return new ApiConfiguration
            {
                Uri = new Uri(test ? "https://sandbox-api.multivers.nl/v23/" : "https://api.multivers.nl/v23/")
            };
        }
    }
}
