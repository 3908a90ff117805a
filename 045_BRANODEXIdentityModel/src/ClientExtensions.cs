/*
 * Identifies the client on a request, using query parameters or, when the configuration asks for
 * it, a Basic Authorization header. The setters for id and secret reject null or empty values, and
 * the id reader returns null when the parameter is absent. SetClientCredentials chooses the
 * channel from the configuration, while SetAuthorizeClientCredentials serves the request that goes
 * through the browser.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class ClientExtensions
    {
        public static bool HasClientId(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("client_id");
        }

        public static string GetClientId(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (!request.HasClientId())
            {
                return null;
            }

            // If the parameter was given more than once, only its first value is returned.
            return request.GetQueryParameter("client_id")
                          .FirstOrDefault();
        }
        
        public static IRequestMessage SetClientId(this IRequestMessage request, string clientId)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            
            if (string.IsNullOrEmpty(clientId))
            {
                throw new ArgumentNullException(nameof(clientId));    
            }
            
            return request.SetQueryParameter("client_id", clientId);
        }

        public static IRequestMessage SetClientSecret(this IRequestMessage request, string clientSecret)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            
            if (string.IsNullOrEmpty(clientSecret))
            {
                throw new ArgumentNullException(nameof(clientSecret));    
            }
            
            return request.SetQueryParameter("client_secret", clientSecret);
        }

        /// <summary>
        /// Authenticates the client at a back-channel endpoint: with the Header method the id and
        /// secret go in a Basic Authorization header, otherwise in the parameters. An empty secret
        /// (a public client) sends the client id alone.
        /// </summary>
        public static IRequestMessage SetClientCredentials(this IRequestMessage request, IIdentityModelConfiguration configuration, AuthorizationClientOptions options)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (configuration == null)
            {
                throw new ArgumentNullException(nameof(configuration));
            }

            if (options == null)
            {
                throw new ArgumentNullException(nameof(options));
            }

            // Header mode returns at once, so no client_id or client_secret parameter is added
            // next to the header. How the Basic header is encoded follows
            // configuration.BasicAuthenticationMethod.
            if (configuration.ClientAuthenticationMethod == ClientAuthenticationMethod.Header)
            {
                return request.SetBasicAuthenticationAuthorization(new BasicAuthentication(options.ClientId, options.ClientSecret), configuration.BasicAuthenticationMethod);
            }

            // This runs before the secret is checked, so an empty ClientId throws
            // ArgumentNullException here, even for a public client.
            request.SetClientId(options.ClientId);

            // The condition keeps SetClientSecret, which throws on an empty value, from being
            // called when no secret is configured. For example, a null secret returns the request
            // with only client_id set.
            return string.IsNullOrEmpty(options.ClientSecret) ? request : request.SetClientSecret(options.ClientSecret);
        }

        /// <summary>
        /// The authorize request goes through the browser, so it carries the client id only and
        /// never the secret.
        /// </summary>
        public static IRequestMessage SetAuthorizeClientCredentials(this IRequestMessage request, IIdentityModelConfiguration configuration, AuthorizationClientOptions options)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (options == null)
            {
                throw new ArgumentNullException(nameof(options));
            }

            // An empty ClientId throws from SetClientId, so the authorize request always leaves
            // this method with a client id.
            return request.SetClientId(options.ClientId);
        }
    }
}
