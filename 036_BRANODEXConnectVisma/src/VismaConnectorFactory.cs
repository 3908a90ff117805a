/*
 * Creates connectors and the settings window, and builds the authorization and API clients they
 * use. Almost every collaborator is created on first request and cached in a field, so
 * configuration is read from user settings once per factory and later changes to those settings
 * are not seen. The environment setting feeds both the API configuration (base address and client
 * values) and the identity-model configuration, and the client options derive from the API
 * configuration. API clients get a fresh HttpClient per call from one shared IHttpClientFactory,
 * while authorization clients share one message handler and one cookie repository.
 */
using BRANODEX.Configuration;
using BRANODEX.Connect.Visma.Services;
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
using AccessTokenRepository = BRANODEX.IdentityModel.Storage.AccessTokenRepository;
using CookieRepository = BRANODEX.IdentityModel.Storage.CookieRepository;
using Microsoft.Extensions.DependencyInjection;

namespace BRANODEX.Connect.Visma
{
    public class VismaConnectorFactory : ConnectorFactory
    {
        public VismaConnectorFactory(IConnectorContext context)
            : base(context)
        {
            // ServicePointManager.SecurityProtocol is a process-wide static, so constructing any
            // factory restricts TLS to 1.2 for every connection in the process that honors that
            // setting.
            ConfigureSecurityProtocol();
        }
        
        private ISettingAccessor _settingAccessor;
        private IHttpClientFactory _httpClientFactory;
        private UriProvider _uriProvider;
        private Services.Configuration _apiConfiguration;
        private AuthorizationClientOptions _authorizationClientOptions;
        private IMessageHandler _messageHandler;
        private IIdentityModelConfigurationProvider _identityModelConfigurationProvider;
        private IIdentityModelConfiguration _identityModelIdentityModelConfiguration;
        private Dispatcher _dispatcher;
        private string _profilePath;
        private string _environment;
        /// <summary>
        /// Nullable so that a stored false can be told apart from a setting not yet read.
        /// </summary>
        private bool? _debugOutput;
        private IAccessTokenRepository _accessTokenRepository;
        private ICookieRepository _cookieRepository;


        #region Factory Implementation
        public override IPMConnector CreateConnector()
        {
            TokenManager.EnsureRunning();
            return new VismaConnector(this, Context);
        }

        public override void DisplaySettings(Window owner)
        {
            if (owner is null)
            {
                throw new ArgumentNullException(nameof(owner));
            }

            TokenManager.EnsureRunning();
            var viewModel = new SettingsWindowModel(this);
            var window = new SettingsWindow(viewModel, owner);
            window.ShowDialog();
        }

        internal ISettingAccessor GetSettingAccessor()
        {
            if (_settingAccessor is null)
            {
                _settingAccessor = new SettingAccessor(Context);
            }
            return _settingAccessor;
        }
        #endregion


        /// <summary>
        /// Each call builds a new HttpClient with JSON, UTF-8 and language Accept headers and the
        /// given bearer token, so a client carries one token for its lifetime; the URI provider and
        /// debug flag are shared cached values. Empty tokens are rejected before any client is
        /// created.
        /// </summary>
        internal ApiClient CreateApiClient(string accessToken)
        {
            if (string.IsNullOrEmpty(accessToken))
            {
                throw new ArgumentNullException(nameof(accessToken));
            }
            var httpClient = CreateHttpClient();
            httpClient.DefaultRequestHeaders.AddAcceptJsonContentTypeHeader();
            httpClient.DefaultRequestHeaders.AddAcceptUtf8EncodingHeader();
            httpClient.DefaultRequestHeaders.AddDefaultAcceptLanguageHeaders();
            httpClient.SetBearerAuthorizationHeader(accessToken);
            var uriProvider = GetUriProvider();
            var debugOutput = GetDebugOutput();
            return new ApiClient(httpClient, uriProvider, debugOutput);
        }
        
        private HttpClient CreateHttpClient()
        {
            var values = GetHttpClientFactory();
            return values.CreateClient();
        }

        /// <summary>
        /// Builds a throwaway service collection only to obtain an IHttpClientFactory; only the
        /// factory is kept, and reusing it lets the clients it creates share its pooled message
        /// handlers.
        /// </summary>
        private IHttpClientFactory GetHttpClientFactory()
        {
            if (_httpClientFactory is null)
            {
                var serviceCollection = new ServiceCollection();
                serviceCollection.AddHttpClient();
                var serviceProvider = serviceCollection.BuildServiceProvider();
                _httpClientFactory = serviceProvider.GetRequiredService<IHttpClientFactory>();
            }
            return _httpClientFactory;
        }

        /// <summary>
        /// The base address comes from the cached API configuration, so the environment is resolved
        /// on the first call here if not earlier.
        /// </summary>
        private UriProvider GetUriProvider()
        {
            if (_uriProvider is null)
            {
                var configuration = GetApiConfiguration();
                _uriProvider = new UriProvider(configuration.Uri);
            }
            return _uriProvider;
        }

        /// <summary>
        /// Builds a new client stack on each call: an HttpClient from AuthorizationClientFactory
        /// over the shared message handler, wrapped in VismaAuthorizationClient, then in
        /// CachedAuthorizationClient with the token and cookie repositories. Only these outer
        /// objects are new; the handler, configuration, options and repositories come from the
        /// caches.
        /// </summary>
        internal IAuthorizationClient CreateAuthorizationClient()
        {
            var messageHandler = GetMessageHandler();
            var configuration = GetIdentityModelConfiguration();
            var clientOptions = GetClientOptions();
            var clientFactory = new AuthorizationClientFactory(messageHandler, configuration, clientOptions);
            var httpClient = clientFactory.CreateClient();
            var innerAuthorizationClient = new VismaAuthorizationClient(httpClient, configuration, clientOptions);
            var accessTokenRepository = GetAccessTokenRepository();
            var cookieRepository = GetCookieRepository();
            return new CachedAuthorizationClient(innerAuthorizationClient, configuration, clientOptions, accessTokenRepository, cookieRepository);
        }


        /// <summary>
        /// Resolved from the environment setting on first use; any value other than "test", in any
        /// case, gives the production values.
        /// </summary>
        private Services.Configuration GetApiConfiguration()
        {
            if (_apiConfiguration is null)
            {
                var provider = new ConfigurationProvider(GetEnvironment());
                _apiConfiguration = provider.GetConfiguration();
            }
            return _apiConfiguration;
        }

        /// <summary>
        /// Copies the client id, secret and default scope from the API configuration once, so
        /// authorization uses the same client values as the selected environment.
        /// </summary>
        internal AuthorizationClientOptions GetClientOptions()
        {
            if (_authorizationClientOptions is null)
            {
                var configuration = GetApiConfiguration();
                _authorizationClientOptions = new AuthorizationClientOptions { ClientId = configuration.ClientId, ClientSecret = configuration.ClientSecret, DefaultScope = configuration.DefaultScope };
            }
            return _authorizationClientOptions;
        }

        /// <summary>
        /// Takes the cached cookie repository, so the handler and every CachedAuthorizationClient
        /// share one instance; the dispatcher and profile path are resolved here too, which needs a
        /// running WPF application.
        /// </summary>
        private IMessageHandler GetMessageHandler()
        {
            if (_messageHandler is null)
            {
                var dispatcher = GetDispatcher();
                var profilePath = GetProfilePath();
                var cookieRepository = GetCookieRepository();
                var factory = new MessageHandlerFactory(dispatcher, profilePath, cookieRepository);
                _messageHandler = factory.CreateMessageHandler();
            }
            return _messageHandler;
        }

        private IIdentityModelConfigurationProvider GetConfigurationProvider()
        {
            if (_identityModelConfigurationProvider is null)
            {
                var environment = GetEnvironment();
                _identityModelConfigurationProvider = new IdentityModelConfigurationProvider(environment);
            }
            return _identityModelConfigurationProvider;
        }

        internal IIdentityModelConfiguration GetIdentityModelConfiguration()
        {
            if (_identityModelIdentityModelConfiguration is null)
            {
                var provider = GetConfigurationProvider();
                _identityModelIdentityModelConfiguration = provider.GetConfiguration();
            }
            return _identityModelIdentityModelConfiguration;
        }


        /// <summary>
        /// Application.Current is null when no WPF Application exists, so this throws in that case;
        /// once captured, the dispatcher is returned on every later call, whatever thread makes it.
        /// </summary>
        private Dispatcher GetDispatcher()
        {
            if (_dispatcher is null)
            {
                _dispatcher = Application.Current.Dispatcher;
            }
            return _dispatcher;
        }

        /// <summary>
        /// A Browser folder under the user path, passed to the message handler factory as its
        /// profile location.
        /// </summary>
        private string GetProfilePath()
        {
            if (_profilePath is null)
            {
                var userPath = ConfigService.Current.UserPath;
                _profilePath = Path.Combine(userPath, @"Browser");
            }
            return _profilePath;
        }

        private string GetEnvironment()
        {
            if (_environment is null)
            {
                // Defaults to "Production" when the user setting is absent; read only once per
                // factory.
                _environment = ConfigService.Current.UserSettings.ValueOf<string>(@"BRANODEX.TordeLix.Visma.EAccounting.Environment", "Production");
            }
            return _environment;
        }

        private bool GetDebugOutput()
        {
            if (!_debugOutput.HasValue)
            {
                _debugOutput = ConfigService.Current.UserSettings.ValueOf<bool>(@"BRANODEX.TordeLix.Visma.EAccounting.DebugOutput", false);
            }
            return _debugOutput.Value;
        }

        /// <summary>
        /// The access-token and cookie repositories each open their own NamedPipeClient to the same
        /// per-user pipe named from "TokenServer", so they do not share a pipe client.
        /// </summary>
        internal IAccessTokenRepository GetAccessTokenRepository()
        {
            if (_accessTokenRepository is null)
            {
                var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");
                var namedPipeClient = new NamedPipeClient(pipeName, 10000);
                _accessTokenRepository = new AccessTokenRepository(namedPipeClient);
            }
            return _accessTokenRepository;
        }

        private ICookieRepository GetCookieRepository()
        {
            if (_cookieRepository is null)
            {
                var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");
                var namedPipeClient = new NamedPipeClient(pipeName, 10000);
                _cookieRepository = new CookieRepository(namedPipeClient);
            }
            return _cookieRepository;
        }

        /// <summary>
        /// Static description of the trial-balance XML this connector writes: RowTag and GlobalTag
        /// name the row and root elements, '.' is the decimal point, and the Description, Debit,
        /// Credit, Code and RgsCode names identify the fields; the display name and macro are split
        /// out of the enum's description attribute.
        /// </summary>
        public static CurrentFDF GetFinancialDataFormat()
        {
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Visma,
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
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Visma), DescriptionType.DisplayName),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Visma), DescriptionType.Alias),
                DescriptionFormat = @"Description",
                AmountDebitFormat = @"Debit",
                AmountCreditFormat = @"Credit",
                YearFormat = "",
                JournalCodeFormat = @"Code",
                RgsCodeFormat = @"RgsCode"
            };
        }

        /// <summary>
        /// These flags pair with getSaldiBalans, the only VismaConnector member that does not throw
        /// NotSupportedException.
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
        
        private static void ConfigureSecurityProtocol()
        {
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }
    }
}
