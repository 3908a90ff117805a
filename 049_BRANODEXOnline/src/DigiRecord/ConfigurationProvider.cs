/*
 * Turns the environment chosen at construction plus a licensee number into a Configuration with
 * the DigiRecord service base address and an OAuth scope string. Each call re-evaluates the
 * environment switch, so one provider instance covers every licensee. Apart from the local and
 * fixed-host stages, the licensee number becomes part of the host name, with a stage suffix for
 * test and acceptance.
 */
using System;
using System.Globalization;

namespace BRANODEX.Online.DigiRecord
{
    internal class ConfigurationProvider : IConfigurationProvider
    {
        public ConfigurationProvider(string environment)
        {
            // Null and empty values both raise ArgumentNullException, so Environment is always
            // non-empty afterwards.
            if (string.IsNullOrEmpty(environment)) { throw new ArgumentNullException(nameof(environment)); }
            Environment = environment;
        }

        protected string Environment { get; }

        /// <summary>
        /// Matching lowercases the environment with the invariant culture, so it is
        /// case-insensitive. A misspelt or unlisted name is not rejected: it silently selects the
        /// default arm and the production-style host.
        /// </summary>
        public IConfiguration GetConfiguration(string licenseeNumber)
        {
            // An empty number would give a ".DigiRecord.api" scope entry and a host label starting
            // with a dot or hyphen, so it is refused up front.
            if (string.IsNullOrEmpty(licenseeNumber)) { throw new ArgumentNullException(nameof(licenseeNumber)); }

            // The AlneVia development stage always points at one fixed host, whatever licensee is
            // given, while the scope still uses the given number.
            return Environment.ToLower(CultureInfo.InvariantCulture) switch
            {
                "development" => new Configuration(new Uri("https://localhost:5005/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access"),
                "alneviadevelopment1" => new Configuration(new Uri($"https://709038-dev1.records.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access"),
                "test" => new Configuration(new Uri($"https://{licenseeNumber}-tst.records.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access"),
                "acceptance" => new Configuration(new Uri($"https://{licenseeNumber}-acc.records.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access"),
                _ => new Configuration(new Uri($"https://{licenseeNumber}.records.example/"), $"openid profile email {licenseeNumber}.DigiRecord.api offline_access"),
            };
        }
    }
}
