/*
 * Creates the Multivers connector and builds, on first use, the objects it needs, caching each in
 * a field of this factory instance. These include the settings accessors, the HTTP client factory,
 * the URI provider, the message handler chain, the identity-model and API configuration, the
 * client options, the dispatcher, the profile path, the token and cookie repositories, and the
 * environment name. Once cached, a value is never refreshed. So an environment or credential
 * change made after first use is not seen by this instance. The constructor sets the process-wide
 * security protocol to TLS 1.2.
 */
using Microsoft.Extensions.DependencyInjection;
using BRANODEX.Configuration;
using BRANODEX.Connect.Multivers;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;
using BRANODEX.IO.Pipes;
using System;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Windows;
using System.Windows.Threading;

namespace BRANODEX.Connect.Multivers
{
    public class MultiversConnectorFactory : ConnectorFactory
    {
        /// <summary>
        /// Set by the first CreateConnector call; later calls return the same connector.
        /// </summary>
        private IPMConnector _connector;
        private ISettingAccessor _settingAccessor;
        private IPropertyAccessor _connectorSettingAccessor;
        private IHttpClientFactory _httpClientFactory;
        private UriProvider _uriProvider;
        private IMessageHandler _messageHandler;
        private IIdentityModelConfiguration _identityModelConfiguration;
        private AuthorizationClientOptions _authorizationClientOptions;
        private ApiConfiguration _apiConfiguration;
        private Dispatcher _dispatcher;
        private String _profilePath;
        private IAccessTokenRepository _accessTokenRepository;
        private ICookieRepository _cookieRepository;
        private String _environment;

        /// <summary>
        /// Runs for every factory created and changes a static setting that applies to the whole
        /// process.
        /// </summary>
        public MultiversConnectorFactory(IConnectorContext context) : base(context)
        {
            ForceRequiredSecurityProtocol();
        }
        public override IPMConnector CreateConnector()
        {
            // Called on every request, even when the connector is already cached.
            TokenManager.EnsureRunning();

            if (_connector == null)
            {
                _connector = new MultiversConnector(this, Context);
            }

            return _connector;
        }

        public override void DisplaySettings(Window owner)
        {
            if (owner == null) throw new ArgumentNullException(nameof(owner));

            TokenManager.EnsureRunning();

            // The model receives this factory, so the settings window shares its cached accessors
            // and options.
            var model = new SettingsWindowModel(this);

            var window = new SettingsWindow(model, owner);
            // Modal: blocks until the window is closed.
            window.ShowDialog();
        }

        internal ISettingAccessor GetSettingAccessor()
        {
            if (_settingAccessor == null)
            {
                _settingAccessor = new SettingAccessor(Context);
            }
            return _settingAccessor;
        }

        internal IPropertyAccessor GetConnectorSettingAccessor()
        {
            if (_connectorSettingAccessor == null)
            {
                var environment = GetEnvironment();
                // Settings are stored under the "Multivers" key plus the environment name, so
                // sandbox and production keep separate credentials.
                _connectorSettingAccessor = new ConnectorSettingAccessor(Context, "Multivers", environment);
            }
            return _connectorSettingAccessor;
        }

        /// <summary>
        /// Each call makes a new HttpClient from the shared factory with a JSON Accept header and
        /// the given bearer token; an empty token throws.
        /// </summary>
        internal ApiClient CreateApiClient(String accessToken)
        {
            if (String.IsNullOrEmpty(accessToken)) throw new ArgumentNullException(nameof(accessToken));

            var httpClientFactory = GetHttpClientFactory();
            // The headers are set on this client only, so clients created earlier keep their own
            // tokens.
            var httpClient = httpClientFactory.CreateClient().SetJsonAcceptHeader().SetBearerAuthorizationHeader(accessToken);

            var uriProvider = GetUriProvider();

            return new ApiClient(httpClient, uriProvider);
        }

        private IHttpClientFactory GetHttpClientFactory()
        {
            if (_httpClientFactory == null)
            {
                // A private service container is built only to obtain an IHttpClientFactory, and
                // only once per factory instance.
                var serviceCollection = new ServiceCollection();
                serviceCollection.AddHttpClient();
                var serviceProvider = serviceCollection.BuildServiceProvider();

                _httpClientFactory = serviceProvider.GetRequiredService<IHttpClientFactory>();
            }

            return _httpClientFactory;
        }

        private UriProvider GetUriProvider()
        {
            if (_uriProvider == null)
            {
                var apiConfiguration = GetApiConfiguration();

                // The base address comes from the API configuration for the cached environment.
                _uriProvider = new UriProvider(apiConfiguration.Uri);
            }

            return _uriProvider;
        }

        /// <summary>
        /// Returns a new CachedAuthorizationClient on every call. The handler chain, identity
        /// configuration and options it wraps are the cached instances. The token and cookie
        /// repositories come through the named pipe.
        /// </summary>
        internal IAuthorizationClient CreateAuthorizationClient()
        {
            var messageHandler = GetMessageHandler();
            var identityModelConfiguration = GetIdentityModelConfiguration();
            var clientOptions = GetClientOptions();
            var authorizationClient = new AuthorizationClientFactory(messageHandler, identityModelConfiguration, clientOptions).CreateClient();

            var accessTokenRepository = GetAccessTokenRepository();
            var cookieRepository = GetCookieRepository();
            return new CachedAuthorizationClient(authorizationClient, identityModelConfiguration, clientOptions, accessTokenRepository, cookieRepository);
        }

        private IMessageHandler GetMessageHandler()
        {
            // The WebView-based handler chain is built once; the dispatcher, profile path and
            // cookie repository are fixed at that moment.
            if (_messageHandler == null)
            {
                var dispatcher = GetDispatcher();
                var profilePath = GetProfilePath();
                var cookieRepository = GetCookieRepository();

                var factory = new MessageHandlerFactory(dispatcher, profilePath, cookieRepository);
                _messageHandler = factory.CreateMessageHandler();
            }

            return _messageHandler;
        }

        internal IIdentityModelConfiguration GetIdentityModelConfiguration()
        {
            if (_identityModelConfiguration == null)
            {
                var provider = new IdentityModelConfigurationProvider(GetEnvironment());
                _identityModelConfiguration = provider.GetConfiguration();
            }

            return _identityModelConfiguration;
        }

        internal AuthorizationClientOptions GetClientOptions()
        {
            if (_authorizationClientOptions == null)
            {
                // Credentials are decrypted once. If they are missing, GetClientId and
                // GetClientSecret return null and the options keep those nulls.
                var settingAccessor = GetConnectorSettingAccessor();

                _authorizationClientOptions = new AuthorizationClientOptions
                {
                    ClientId = settingAccessor.GetClientId(),
                    ClientSecret = settingAccessor.GetClientSecret(),
                    DefaultScope = "http://UNIT4.Multivers.API/Web/WebApi/*"
                };
            }

            return _authorizationClientOptions;
        }

        private ApiConfiguration GetApiConfiguration()
        {
            if (_apiConfiguration == null)
            {
                var provider = new ApiConfigurationProvider(GetEnvironment());
                _apiConfiguration = provider.GetConfiguration();
            }

            return _apiConfiguration;
        }

        private Dispatcher GetDispatcher()
        {
            if (_dispatcher == null)
            {
                // Takes the WPF application's dispatcher, so it needs Application.Current to exist
                // when the handler chain is first built.
                _dispatcher = Application.Current.Dispatcher;
            }

            return _dispatcher;
        }

        private String GetProfilePath()
        {
            if (_profilePath == null)
            {
                var userPath = ConfigService.Current.UserPath;
                // The WebView profile lives in a "Browser" subfolder of the configured user path.
                _profilePath = Path.Combine(userPath, "Browser");
            }

            return _profilePath;
        }

        internal IAccessTokenRepository GetAccessTokenRepository()
        {
            if (_accessTokenRepository == null)
            {
                // Both repositories talk to the same per-user "TokenServer" pipe, each through its
                // own NamedPipeClient.
                var namedPipeClient = new NamedPipeClient(PipeNameProvider.GetUserPipeName("TokenServer"), 10000);

                _accessTokenRepository = new AccessTokenRepository(namedPipeClient);
            }

            return _accessTokenRepository;
        }

        private ICookieRepository GetCookieRepository()
        {
            if (_cookieRepository == null)
            {
                // A second client, separate from the one the token repository uses.
                var namedPipeClient = new NamedPipeClient(PipeNameProvider.GetUserPipeName("TokenServer"), 10000);

                _cookieRepository = new CookieRepository(namedPipeClient);
            }
            return _cookieRepository;
        }

        private String GetEnvironment()
        {
            if (_environment == null)
            {
                // When no user setting exists, the name is "Production". Only "test" in any letter
                // case switches the identity configuration to the sandbox.
                _environment = ConfigService.Current.UserSettings.ValueOf("BRANODEX.TordeLix.Multivers.Environment", "Production");
            }

            return _environment;
        }

        /// <summary>
        /// Describes the trial balance format: one sheet, "." as decimal point, and no header
        /// lines. TrialBalance is the global tag and LedgerAccountBalance the row tag. Description,
        /// Debit, Credit, Code and RgsCode name the columns. The name and macro come from the
        /// Multivers enum description, with and without spaces. A new object is returned on every
        /// call.
        /// </summary>
        public static CurrentFDF GetFinancialDataFormat()
        {
            return new CurrentFDF
            {
                FDFID = Convert.ToInt32(PmConnectors.Multivers),
                NumberOfSheets = 1,
                DecimalPoint = ".",
                NegativeCredit = false,
                HeaderLines = 0,
                SkipLineFormat = "",
                LinkCharacter = "",
                RowTag = "LedgerAccountBalance",
                GlobalTag = "TrialBalance",
                VisitedFormat = "",
                RecatFormat = "",
                CodeFormat = "",
                PriorityFormat = "",
                RemarkFormat = "",
                PeriodFormat = "",
                Format = (int)eFDFFormat.TRIALBALANCE_EXTERNAL_DEFAULT,

                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Multivers), DescriptionType.WithSpace),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Multivers), DescriptionType.WithoutSpace),

                DescriptionFormat = "Description",
                AmountDebitFormat = "Debit",
                AmountCreditFormat = "Credit",
                YearFormat = "",
                JournalCodeFormat = "Code",
                RgsCodeFormat = "RgsCode"
            };
        }

        public static PMConnectorProperties GetProperties()
        {
            // Static flags telling the host that the data is saved to the data folder, that
            // settings can be per user, and that this connector supplies the trial balance.
            return new PMConnectorProperties
            {
                dataSavedToDataFolder = true,
                fdfFormat = eFDFFormat.PMStyle,
                UseFdfSettings = true,
                EnableSettingsPerUser = true,
                UseConnectorForSaldiBalans = true,
            };
        }

        #region [ Support for older .NET Framework versions ]

        private void ForceRequiredSecurityProtocol()
        {
            // This assignment replaces the whole protocol set, so TLS 1.2 becomes the only
            // protocol enabled for ServicePointManager connections in the process.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }
        #endregion

    }
}
