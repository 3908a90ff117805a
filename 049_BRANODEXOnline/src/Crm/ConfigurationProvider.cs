/*
 * Maps a deployment environment name and a licensee number to a Configuration that holds a Crm
 * service base address and an OAuth scope string. The environment is fixed when the provider is
 * built and matched on every call, so one instance can serve any number of licensees. The host is
 * built from the licensee number except in the local and fixed-host cases.
 */
using System;
using System.Globalization;

namespace BRANODEX.Online.Crm
{
    internal class ConfigurationProvider : IConfigurationProvider
    {
        public ConfigurationProvider(string environment)
        {
            // An empty name is rejected the same way as null, which keeps the switch below from
            // ever lowercasing a null string.
            if (string.IsNullOrEmpty(environment)) { throw new ArgumentNullException(nameof(environment)); }
            Environment = environment;
        }

        protected string Environment { get; }

        /// <summary>
        /// Environment names are lowercased with the invariant culture, so "Test" and "TEST" both
        /// match "test"; an unknown name falls to the last arm and gets the licensee's
        /// production-style host.
        /// </summary>
        public IConfiguration GetConfiguration(string licenseeNumber)
        {
            // Without this check an empty number would give a scope entry of ".Crm.api" and a host
            // label that starts with a dot or hyphen.
            if (string.IsNullOrEmpty(licenseeNumber)) { throw new ArgumentNullException(nameof(licenseeNumber)); }

            // The AlneVia development stage uses a fixed host regardless of the licensee, but the
            // scope still carries the given number.
            return Environment.ToLower(CultureInfo.InvariantCulture) switch
            {
                "development" => new Configuration(new Uri("https://localhost:5009/"), $"openid profile email {licenseeNumber}.Crm.api offline_access"),
                "alneviadevelopment1" => new Configuration(new Uri($"https://709038-dev1.relations.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access"),
                "test" => new Configuration(new Uri($"https://{licenseeNumber}-tst.relations.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access"),
                "acceptance" => new Configuration(new Uri($"https://{licenseeNumber}-acc.relations.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access"),
                _ => new Configuration(new Uri($"https://{licenseeNumber}.relations.example/"), $"openid profile email {licenseeNumber}.Crm.api offline_access"),
            };
        }
    }
}
