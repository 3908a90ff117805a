/*
 * Creates and caches everything an Asperion connector needs: settings accessor, HTTP client
 * factory, URI provider, message handler, identity configuration, client options, API
 * configuration, UI dispatcher, browser profile path, environment name and two pipe-backed
 * repositories. The private and internal Get methods build their object on the first call and
 * reuse the field afterwards, so the factory instance is the state that connectors and the
 * settings window share. CreateConnector and DisplaySettings call TokenManager.EnsureRunning first
 * and then pass the factory itself along. The environment name, read once, feeds both the identity
 * and the API configuration. Two static methods describe the file format and connector properties.
 */
using System;
using System.IO;
using System.Net.Http;
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;
using Microsoft.Extensions.DependencyInjection;
using System.Windows;
using System.Windows.Threading;
using BRANODEX.IO.Pipes;

namespace BRANODEX.Connect.Asperion
{
    public class AsperionConnectorFactory : ConnectorFactory
    {
        /// <summary>
        /// Each field below stays null until its matching Get method fills it, and it is then
        /// reused for the lifetime of the factory.
        /// </summary>
        private ISettingAccessor _settingAccessor;
        private IHttpClientFactory _httpClientFactory;
        private UriProvider _uriProvider;
        private IMessageHandler _messageHandler;
        private IIdentityModelConfiguration _identityModelConfiguration;
        private AuthorizationClientOptions _authorizationClientOptions;
        private ApiConfiguration _apiConfiguration;
        private Dispatcher _dispatcher;
        private string _profilePath;
        private string _environment;
        private IAccessTokenRepository _accessTokenRepository;
        private ICookieRepository _cookieRepository;

        public AsperionConnectorFactory(IConnectorContext context) : base(context)
        {
            // Runs on every construction and changes a process-wide setting, not just this
            // factory.
            ConfigureSecurityProtocol();
        }
        
        public override IPMConnector CreateConnector()
        {
            TokenManager.EnsureRunning();

            return new AsperionConnector(this, Context);
        }

        public override void DisplaySettings(Window owner)
        {
	        if (owner == null)
	        {
		        throw new ArgumentNullException(nameof(owner));
	        }

            TokenManager.EnsureRunning();

            // The view model receives the factory itself, so the settings window works with the
            // same cached settings accessor, configuration and repositories as the connector.
            var viewModel = new SettingsWindowModel(this);

            var window = new SettingsWindow(viewModel, owner);

            window.ShowDialog();
        }

        /// <summary>
        /// Built from the connector context on the first call; the connector's administration check
        /// and CreateApiClient both read through this one instance.
        /// </summary>
        internal ISettingAccessor GetSettingAccessor()
        {
            if (_settingAccessor == null)
            {
                _settingAccessor = new SettingAccessor(Context);
            }

            return _settingAccessor;
        }

        /// <summary>
        /// Returns a fresh HttpClient on each call, with a JSON Accept header and a bearer token,
        /// plus an X-Tenant-Id header when an administration is stored; only the URI provider is
        /// shared between calls.
        /// </summary>
        internal ApiClient CreateApiClient(string accessToken)
        {
            if (string.IsNullOrEmpty(accessToken))
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            var httpClient = GetHttpClientFactory().CreateClient();

            httpClient.SetJsonAcceptHeader();
            httpClient.SetBearerAuthorizationHeader(accessToken);

            var settingAccessor = GetSettingAccessor();

            // With no stored administration no tenant header is sent, so GetAdministration's
            // default of 0 is never reached on this path.
            if (settingAccessor.HasAdministration())
            {
                var administrationId = settingAccessor.GetAdministration();

                httpClient.SetTenantHeader(administrationId);
            }

            var uriProvider = GetUriProvider();

            return new ApiClient(httpClient, uriProvider);
        }

        /// <summary>
        /// A private ServiceCollection is built only to obtain IHttpClientFactory through
        /// AddHttpClient; the provider itself is not kept, only the factory taken from it.
        /// </summary>
        private IHttpClientFactory GetHttpClientFactory()
        {
            if (_httpClientFactory == null)
            {
	            var services = new ServiceCollection();

	            services.AddHttpClient();

	            var serviceProvider = services.BuildServiceProvider();

	            _httpClientFactory = serviceProvider.GetRequiredService<IHttpClientFactory>();
            }

            return _httpClientFactory;
        }

        /// <summary>
        /// The base URI comes from the API configuration, so it follows the environment setting.
        /// </summary>
        private UriProvider GetUriProvider()
        {
            if (_uriProvider == null)
            {
                var configuration = GetApiConfiguration();

                _uriProvider = new UriProvider(configuration.Uri);
            }

            return _uriProvider;
        }

        /// <summary>
        /// Builds a new client on each call, wrapping the plain authorization client in
        /// CachedAuthorizationClient together with the same configuration, options and both
        /// repositories; the message handler underneath is cached and shared by every client.
        /// </summary>
        internal IAuthorizationClient CreateAuthorizationClient()
        {
            var messageHandler = GetMessageHandler();
            var identityModelConfiguration = GetConfiguration();
            var clientOptions = GetClientOptions();

            var factory = new AuthorizationClientFactory(messageHandler, identityModelConfiguration, clientOptions);

            var authorizationClient = factory.CreateClient();

            var accessTokenRepository = GetAccessTokenRepository();
            var cookieRepository = GetCookieRepository();

            return new CachedAuthorizationClient(authorizationClient, identityModelConfiguration, clientOptions, accessTokenRepository, cookieRepository);
        }

        /// <summary>
        /// The handler chain needs the UI dispatcher, the browser profile path and the cookie
        /// repository, so all three are resolved before the chain is built once.
        /// </summary>
        private IMessageHandler GetMessageHandler()
        {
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

        /// <summary>
        /// An environment of "test", in any letter case, selects the sandbox identity server; any
        /// other value selects production.
        /// </summary>
        internal IIdentityModelConfiguration GetConfiguration()
        {
            if (_identityModelConfiguration == null)
            {
                var provider = new IdentityModelConfigurationProvider(GetEnvironment());

                _identityModelConfiguration = provider.GetConfiguration();
            }

            return _identityModelConfiguration;
        }

        /// <summary>
        /// Copies the client id, secret and default scope from the API configuration once, so later
        /// changes to that configuration object are not picked up.
        /// </summary>
        internal AuthorizationClientOptions GetClientOptions()
        {
            if (_authorizationClientOptions == null)
            {
                var configuration = GetApiConfiguration();

                _authorizationClientOptions = new AuthorizationClientOptions
                {
                    ClientId = configuration.ClientId,
                    ClientSecret = configuration.ClientSecret,
                    DefaultScope = configuration.DefaultScope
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

        /// <summary>
        /// Application.Current must exist on the first call, since its Dispatcher is read directly
        /// and then kept.
        /// </summary>
        private Dispatcher GetDispatcher()
        {
            if (_dispatcher == null)
            {
                _dispatcher = Application.Current.Dispatcher;
            }

            return _dispatcher;
        }

        /// <summary>
        /// For a user path of &lt;userPath&gt;, the browser profile becomes
        /// &lt;userPath&gt;\Browser.
        /// </summary>
        private string GetProfilePath()
        {
            if (_profilePath == null)
            {
                var configService = ConfigService.Current;

                var userPath = configService.UserPath;

                _profilePath = Path.Combine(userPath, "Browser");
            }

            return _profilePath;
        }

        /// <summary>
        /// Falls back to "Production" when the user setting is absent.
        /// </summary>
        private string GetEnvironment()
        {
            if (_environment == null)
            {
                _environment = ConfigService.Current.UserSettings.ValueOf("BRANODEX.TordeLix.Asperion.Environment", "Production");
            }

            return _environment;
        }

        /// <summary>
        /// Opens its own NamedPipeClient on the per-user "TokenServer" pipe name.
        /// </summary>
        internal IAccessTokenRepository GetAccessTokenRepository()
        {
            if (_accessTokenRepository == null)
            {
	            var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");

	            var pipeClient = new NamedPipeClient(pipeName, 10000);

	            _accessTokenRepository = new AccessTokenRepository(pipeClient);
            }

            return _accessTokenRepository;
        }

        /// <summary>
        /// Uses a separate NamedPipeClient from the access token repository, although both target
        /// the same per-user "TokenServer" pipe name.
        /// </summary>
        private ICookieRepository GetCookieRepository()
        {
            if (_cookieRepository == null)
            {
	            var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");

	            var pipeClient = new NamedPipeClient(pipeName, 10000);

	            _cookieRepository = new CookieRepository(pipeClient);
            }

            return _cookieRepository;
        }

        /// <summary>
        /// Describes the XML trial balance layout: LedgerAccountBalance rows under a TrialBalance
        /// element, "." as decimal point, negative credit, and fields named Description, Debit,
        /// Credit, Code and RgsCode. The name and macro are both split out of the Asperion enum's
        /// description attribute.
        /// </summary>
        public static CurrentFDF GetFinancialDataFormat()
        {
	        return new CurrentFDF
	        {
		        FDFID = (int)PmConnectors.Asperion,
		        NumberOfSheets = 1,
		        DecimalPoint = ".",
		        NegativeCredit = true,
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
		        FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Asperion), DescriptionType.FDFName),
		        InLine = false,
		        Version = "",
		        RBEFormat = "",
		        Remark = "",
		        Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Asperion), DescriptionType.Macro),
		        DescriptionFormat = "Description",
		        AmountDebitFormat = "Debit",
		        AmountCreditFormat = "Credit",
		        YearFormat = "",
		        JournalCodeFormat = "Code",
		        RgsCodeFormat = "RgsCode"
	        };
        }

        /// <summary>
        /// Declares XML output saved to the data folder, FDF settings in use, per-user settings
        /// enabled, and use of the connector for the saldi balance.
        /// </summary>
        public static PMConnectorProperties GetProperties()
        {
	        return new PMConnectorProperties
	        {
		        dataSavedToDataFolder = true,
		        fdfFormat = eFDFFormat.XML,
		        UseFdfSettings = true,
		        EnableSettingsPerUser = true,
		        UseConnectorForSaldiBalans = true
	        };
        }

        /// <summary>
        /// Replaces the allowed protocol set with TLS 1.2 alone for the whole process, rather than
        /// adding to the existing set.
        /// </summary>
        private static void ConfigureSecurityProtocol()
        {
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
        }
    }
}
