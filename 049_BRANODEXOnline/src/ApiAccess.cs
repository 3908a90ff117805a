/*
 * Static entry point that builds one dependency-injection container on first use and hands out
 * authorization, portal, CRM and DigiRecord clients from it. Every public method starts the token
 * manager process first if it is not running, either directly or through
 * CreateAuthorizationClient. The client factories get a stored-token client that wraps the cached
 * authorization client. The parameterless DigiRecord overloads read the licensee number from user
 * settings and pass it on. Each service registered in ServiceCollectionExtensions is transient, so
 * each resolve below builds new instances while the container itself is reused.
 */
using System;
using Microsoft.Extensions.DependencyInjection;
using BRANODEX.Configuration;
using BRANODEX.Online.Portal;
using BRANODEX.Online.Crm;
using BRANODEX.Online.DigiRecord;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IPortalConfigurationProvider = BRANODEX.Online.Portal.IConfigurationProvider;

namespace BRANODEX.Online
{
    public static class ApiAccess
    {
        /// <summary>
        /// Null until the first GetServiceProvider call, then kept for the life of the process;
        /// only the container is cached, not the services it resolves.
        /// </summary>
        private static IServiceProvider _serviceProvider;

        private static IServiceProvider GetServiceProvider()
        {
            if (_serviceProvider == null)
            {
                // All four groups go into one collection so the portal, CRM and DigiRecord
                // factories share the identity-model services registered first.
                var services = new ServiceCollection();
                services.AddIdentityModelServices();
                services.AddPortalServices();
                services.AddCrmServices();
                services.AddDigiRecordServices();
                _serviceProvider = services.BuildServiceProvider();
            }
            return _serviceProvider;
        }

        public static IAuthorizationClient CreateAuthorizationClient()
        {
            // The token and cookie repositories resolved below are each built on a per-user
            // "TokenServer" named pipe client, so the token manager is started before they are
            // created.
            TokenManager.EnsureRunning();
            var serviceProvider = GetServiceProvider();
            var authorizationClient = serviceProvider.GetRequiredService<IAuthorizationClient>();
            var configuration = serviceProvider.GetRequiredService<IIdentityModelConfiguration>();
            var authorizationClientOptions = serviceProvider.GetRequiredService<AuthorizationClientOptions>();
            var accessTokenRepository = serviceProvider.GetRequiredService<IAccessTokenRepository>();
            var cookieRepository = serviceProvider.GetRequiredService<ICookieRepository>();
            // Callers get the CachedAuthorizationClient wrapper, not the client from the
            // container; it is given the same configuration, options and repositories that are
            // resolved here.
            return new CachedAuthorizationClient(authorizationClient, configuration, authorizationClientOptions, accessTokenRepository, cookieRepository);
        }

        public static IPortalClient CreatePortalClient()
        {
            // Nothing is cached between calls: each call builds a new factory and, through it, a
            // new stored-token authorization client.
            var portalClientFactory = CreatePortalClientFactory();
            return portalClientFactory.CreateClient();
        }

        public static ICrmClient CreateCrmClient(string licenseeNumber)
        {
            // Null and empty are both rejected with ArgumentNullException before any factory or
            // service is created.
            if (string.IsNullOrEmpty(licenseeNumber)) throw new ArgumentNullException(nameof(licenseeNumber));
            var crmClientFactory = CreateCrmClientFactory();
            return crmClientFactory.CreateClient(licenseeNumber);
        }

        public static IDigiRecordClient CreateDigiRecordClient()
        {
            // A setting that comes back null or empty makes the overload below throw
            // ArgumentNullException.
            return CreateDigiRecordClient(GetDigiRecordLicenseeNumber());
        }

        public static IDigiRecordClient CreateDigiRecordClient(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber)) throw new ArgumentNullException(nameof(licenseeNumber));
            TokenManager.EnsureRunning();
            var digiRecordClientFactory = CreateDigiRecordClientFactory();
            return digiRecordClientFactory.CreateClient(licenseeNumber);
        }

        public static IAuthorizationAccessor CreateDigiRecordAuthorizationAccessor()
        {
            return CreateDigiRecordAuthorizationAccessor(GetDigiRecordLicenseeNumber());
        }

        public static IAuthorizationAccessor CreateDigiRecordAuthorizationAccessor(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber)) throw new ArgumentNullException(nameof(licenseeNumber));
            TokenManager.EnsureRunning();
            var serviceProvider = GetServiceProvider();
            var authorizationClient = serviceProvider.GetRequiredService<IAuthorizationClient>();
            var accessTokenRepository = serviceProvider.GetRequiredService<IAccessTokenRepository>();
            var cookieRepository = serviceProvider.GetRequiredService<ICookieRepository>();
            var configuration = serviceProvider.GetRequiredService<IIdentityModelConfiguration>();
            var authorizationClientOptions = serviceProvider.GetRequiredService<AuthorizationClientOptions>();
            var digiRecordConfigurationProvider = serviceProvider.GetRequiredService<IDigiRecordConfigurationProvider>();
            // Authority and client id come from the shared identity configuration and client
            // options, but the scope comes from this licensee's DigiRecord configuration, so the
            // accessor requests the DigiRecord scope rather than the default one.
            var digiRecordConfiguration = digiRecordConfigurationProvider.GetConfiguration(licenseeNumber);
            var authorizationAccessorOptions = new AuthorizationAccessorOptions{ Authority = configuration.Issuer.Authority, ClientId= authorizationClientOptions.ClientId, Scope= digiRecordConfiguration.Scope };
            return new AuthorizationAccessor(authorizationClient, accessTokenRepository, cookieRepository, authorizationAccessorOptions);
        }

        public static void Logout()
        {
            var authorizationClient = CreateAuthorizationClient();
            // Goes through the same wrapped client as the other creators, so even a logout starts
            // the token manager if it is not running.
            authorizationClient.EndSession(null);
        }

        private static string GetDigiRecordLicenseeNumber()
        {
            // Read from user settings, whereas the environment name in ServiceCollectionExtensions
            // comes from server settings.
            return ConfigService.Current.UserSettings.ValueOf<string>("BRANODEX.Online.DigiRecord.LicenseeNumber");
        }

        /// <summary>
        /// The client factories sign in with the stored token of the scope they ask for (refreshed when
        /// expired), as the record's sign-in stores it; only without one does the sign-in window show.
        /// </summary>
        private static IAuthorizationClient CreateStoredTokenAuthorizationClient()
        {
            var serviceProvider = GetServiceProvider();
            var configuration = serviceProvider.GetRequiredService<IIdentityModelConfiguration>();
            var authorizationClientOptions = serviceProvider.GetRequiredService<AuthorizationClientOptions>();
            var accessTokenRepository = serviceProvider.GetRequiredService<IAccessTokenRepository>();
            var cookieRepository = serviceProvider.GetRequiredService<ICookieRepository>();
            // Wraps the client returned by CreateAuthorizationClient, so each factory's client has
            // two layers: stored-token lookup around the caching wrapper.
            return new StoredTokenAuthorizationClient(CreateAuthorizationClient(), accessTokenRepository, cookieRepository, configuration.Issuer.Authority, authorizationClientOptions.ClientId);
        }

        /// <summary>
        /// Each call resolves a new HTTP client factory and configuration provider and builds a new
        /// stored-token client; the returned factory is not cached.
        /// </summary>
        public static ICrmClientFactory CreateCrmClientFactory()
        {
            var serviceProvider = GetServiceProvider();
            var httpClientFactory = serviceProvider.GetRequiredService<System.Net.Http.IHttpClientFactory>();
            var authorizationClient = CreateStoredTokenAuthorizationClient();
            var crmConfigurationProvider = serviceProvider.GetRequiredService<ICrmConfigurationProvider>();
            return new CrmClientFactory(httpClientFactory, authorizationClient, crmConfigurationProvider);
        }

        private static IPortalClientFactory CreatePortalClientFactory()
        {
            var serviceProvider = GetServiceProvider();
            var httpClientFactory = serviceProvider.GetRequiredService<System.Net.Http.IHttpClientFactory>();
            var authorizationClient = CreateStoredTokenAuthorizationClient();
            var portalConfigurationProvider = serviceProvider.GetRequiredService<IPortalConfigurationProvider>();
            return new PortalClientFactory(httpClientFactory, authorizationClient, portalConfigurationProvider);
        }

        private static IDigiRecordClientFactory CreateDigiRecordClientFactory()
        {
            var serviceProvider = GetServiceProvider();
            var httpClientFactory = serviceProvider.GetRequiredService<System.Net.Http.IHttpClientFactory>();
            var authorizationClient = CreateStoredTokenAuthorizationClient();
            var digiRecordConfigurationProvider = serviceProvider.GetRequiredService<IDigiRecordConfigurationProvider>();
            return new DigiRecordClientFactory(httpClientFactory, authorizationClient, digiRecordConfigurationProvider);
        }
    }
}
