/*
 * Builds Twinfield connectors and the clients they need, caching most dependencies for the
 * lifetime of the factory instance. Construction sets TLS 1.2 for the process, and CreateConnector
 * and DisplaySettings first call TokenManager.EnsureRunning. CreateAuthorizationClient builds a
 * message handler from the WPF application dispatcher, a Browser profile folder under the user
 * path and the cookie repository. It adds the identity-model configuration and fixed client
 * options, then wraps the result in a CachedAuthorizationClient backed by token and cookie
 * repositories that talk over a per-user named pipe. CreateApiClient builds a SOAP client for a
 * cluster's ProcessXml endpoint, and the static members describe the connector and its XML
 * financial data format to the host.
 */
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.IO.Pipes;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;
using BRANODEX.Connect.Twinfield.ProcessXmlService;
using System;
using System.IO;
using System.Net;
using System.ServiceModel;
using System.Windows;
using System.Windows.Threading;

namespace BRANODEX.Connect.Twinfield
{
    public class TwinfieldConnectorFactory : ConnectorFactory
    {
        /// <summary>
        /// Each field is filled on first use by its getter and then reused, and none of the getters
        /// uses locking.
        /// </summary>
        private ISettingAccessor? _settingAccessor;
        private IMessageHandler? _messageHandler;
        private Dispatcher? _dispatcher;
        private string? _profilePath;
        private IIdentityModelConfiguration? _identityModelConfiguration;
        private AuthorizationClientOptions? _authorizationClientOptions;
        private IAccessTokenRepository? _accessTokenRepository;
        private ICookieRepository? _cookieRepository;

        public TwinfieldConnectorFactory(IConnectorContext context)
            : base(context)
        {
            // Required for communication with Twinfield API and IdentityModel .NET client
            ConfigureSecurityProtocol();
        }

        public override IPMConnector CreateConnector()
        {
            TokenManager.EnsureRunning();
            return new TwinfieldConnector(this, this.Context);
        }

        public override void DisplaySettings(Window? owner)
        {
            // EnsureRunning is called here as well as in CreateConnector, because the settings
            // window also takes this factory and its clients.
            TokenManager.EnsureRunning();
            var viewModel = new SettingsWindowModel(this);
            var window = new SettingsWindow(viewModel, owner);
            window.ShowDialog();
        }
        internal ISettingAccessor GetSettingAccessor()
        {
            // ??= creates the accessor only on the first call; later calls return the same
            // instance.
            return this._settingAccessor ??= new SettingAccessor(this.Context);
        }

        internal IAuthorizationClient CreateAuthorizationClient()
        {
            var messageHandler = this.GetMessageHandler();
            var configuration = this.GetConfiguration();
            var clientOptions = this.GetClientOptions();
            var authorizationClientFactory = new AuthorizationClientFactory(messageHandler, configuration, clientOptions);
            var authorizationClient = authorizationClientFactory.CreateClient();
            var accessTokenRepository = this.GetAccessTokenRepository();
            var cookieRepository = this.GetCookieRepository();
            // Each call creates a new AuthorizationClientFactory and client, while the handler,
            // configuration, options and repositories come from the cached getters.
            return new CachedAuthorizationClient(authorizationClient, configuration, clientOptions, accessTokenRepository, cookieRepository);
        }

        private IMessageHandler GetMessageHandler()
        {
            if (this._messageHandler is null)
            {
                var dispatcher = this.GetDispatcher();
                var profilePath = this.GetProfilePath();
                // This is the same cached cookie repository that CreateAuthorizationClient passes
                // to CachedAuthorizationClient, so both share one instance.
                var cookieRepository = this.GetCookieRepository();
                var messageHandlerFactory = new MessageHandlerFactory(dispatcher, profilePath, cookieRepository);
                this._messageHandler = messageHandlerFactory.CreateMessageHandler();
            }

            return this._messageHandler;
        }

        private Dispatcher GetDispatcher()
        {
            if (this._dispatcher is null)
            {
                // Requires a running WPF Application, because Application.Current is read here;
                // the dispatcher is captured on the first call and reused afterwards.
                this._dispatcher = Application.Current.Dispatcher;
            }

            return this._dispatcher;
        }

        private string GetProfilePath()
        {
            if (this._profilePath is null)
            {
                var userPath = ConfigService.Current.UserPath;
                // For example, a UserPath of "D:\Data\User" gives a profile path of
                // "D:\Data\User\Browser".
                this._profilePath = Path.Combine(userPath, "Browser");
            }

            return this._profilePath;
        }

        internal IIdentityModelConfiguration GetConfiguration()
        {
            if (this._identityModelConfiguration is null)
            {
                var configurationProvider = new IdentityModelConfigurationProvider();
                this._identityModelConfiguration = configurationProvider.GetConfiguration();
            }

            return this._identityModelConfiguration;
        }

        internal AuthorizationClientOptions GetClientOptions()
        {
            // The scopes are joined with single spaces into one string, "openid profile twf.user
            // twf.organisation twf.organisationUser offline_access", which the connector uses as
            // its login scope.
            _authorizationClientOptions ??= new AuthorizationClientOptions
            {
                ClientId = "<client-id>",
                ClientSecret = "<client-secret>",
                DefaultScope = string.Join(" ", new[]
                {
                    "openid", "profile", "twf.user", "twf.organisation", "twf.organisationUser", "offline_access"
                })
            };

            return _authorizationClientOptions;
        }

        internal ApiClient CreateApiClient(Uri clusterUri, string accessToken)
        {
            var soapClient = this.CreateProcessXmlSoapClient(clusterUri);
            return new ApiClient(soapClient, accessToken);
        }

        internal ProcessXmlSoapClient CreateProcessXmlSoapClient(Uri clusterUri)
        {
            if (clusterUri is null)
            {
                throw new ArgumentNullException(nameof(clusterUri));
            }

            // Transport mode requires HTTPS, and setting MaxReceivedMessageSize to int.MaxValue
            // lifts the binding's default size limit, so large balance responses are not rejected.
            var binding = new BasicHttpBinding(BasicHttpSecurityMode.Transport)
            {
                MaxReceivedMessageSize = int.MaxValue,
                UseDefaultWebProxy = true
            };

            var endpointUri = new Uri(clusterUri, "/webservices/processxml.asmx");
            var endpointAddress = new EndpointAddress(endpointUri);
            return new ProcessXmlSoapClient(binding, endpointAddress);
        }

        internal IAccessTokenRepository GetAccessTokenRepository()
        {
            if (this._accessTokenRepository is null)
            {
                // The access token repository and the cookie repository each create their own
                // NamedPipeClient on the same per-user "TokenServer" pipe name.
                var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");
                var namedPipeClient = new NamedPipeClient(pipeName, 10000);
                this._accessTokenRepository = new AccessTokenRepository(namedPipeClient);
            }

            return this._accessTokenRepository;
        }

        internal ICookieRepository GetCookieRepository()
        {
            if (this._cookieRepository is null)
            {
                var pipeName = PipeNameProvider.GetUserPipeName("TokenServer");
                var namedPipeClient = new NamedPipeClient(pipeName, 10000);
                this._cookieRepository = new CookieRepository(namedPipeClient);
            }

            return this._cookieRepository;
        }

        public static PMConnectorProperties GetProperties()
        {
            // These flags tell the host that the connector saves XML data to the data folder and
            // supplies the trial balance itself.
            return new PMConnectorProperties
            {
                dataSavedToDataFolder = true,
                fdfFormat = eFDFFormat.Xml,
                EnableSettingsPerUser = false,
                UseFdfSettings = true,
                UseConnectorForSaldiBalans = true
            };
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            // RowTag, GlobalTag and the Description/Debit/Credit/Code formats correspond to the
            // type and property names that TwinfieldConnector serializes, so changing either side
            // requires changing the other.
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Directe_koppeling_Twinfield_Saldibalans,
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
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Directe_koppeling_Twinfield_Saldibalans)),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Directe_koppeling_Twinfield_Saldibalans), DescriptionType.Macro),
                DescriptionFormat = "Description",
                AmountDebitFormat = "Debit",
                AmountCreditFormat = "Credit",
                YearFormat = "",
                JournalCodeFormat = "Code"
            };
        }

        private static void ConfigureSecurityProtocol()
        {
            // This is an assignment rather than a bitwise OR, so it replaces every other enabled
            // protocol for the whole process, not just this connector.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }
    }
}
