/*
 * Immutable holder for the API base address and the client id, secret and default scope, validated
 * once in the constructor.
 */
using BRANODEX.IdentityModel;
using System;

namespace BRANODEX.Connect.Visma.Services
{
    internal class Configuration
    {
        /// <summary>
        /// The client id and secret are rejected when null or empty, but the scope only when null,
        /// so an empty scope is accepted.
        /// </summary>
        public Configuration(Uri uri, string clientId, string clientSecret, string defaultScope)
        {
            Uri = uri ?? throw new ArgumentNullException(nameof(uri));
            if (string.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));
            }
            ClientId = clientId;
            if (string.IsNullOrEmpty(clientSecret))
            {
                throw new ArgumentNullException(nameof(clientSecret));
            }
            ClientSecret = clientSecret;
            DefaultScope = defaultScope ?? throw new ArgumentNullException(nameof(defaultScope));
        }

        public Uri Uri { get; }
        public string ClientId { get; }
        public string ClientSecret { get; }
        public string DefaultScope { get; }
    }
}
