using System;
using System.Net;
using System.Net.Http;
using System.Windows;
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    /// <summary>
    /// Creates the connector and its settings dialog, and the clients they share: the client key is traded
    /// for an access token at the token server, and the token and the subscription key open the B2B API.
    /// </summary>
    public class SnelStartOnlineConnectorFactory : ConnectorFactory
    {
        private const string SubscriptionKey = "<subscription-key>";
        private static readonly Uri ApiUri = new Uri("https://b2bapi.snelstart.nl/v2/");

        private SnelStartSettingAccessor _settingAccessor;

        public SnelStartOnlineConnectorFactory(IConnectorContext context) : base(context)
        {
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        public override IPMConnector CreateConnector()
        {
            return new SnelStartOnlineConnector(this, Context);
        }

        public override void DisplaySettings(Window owner)
        {
            var window = new SettingsWindow(new SettingsWindowModel(this), owner);
            window.ShowDialog();
        }

        internal SnelStartSettingAccessor GetSettingAccessor()
        {
            return _settingAccessor ?? (_settingAccessor = new SnelStartSettingAccessor(new SettingAccessor(Context)));
        }

        internal SnelStartAuthorizationClient CreateAuthorizationClient()
        {
            var configuration = new IdentityModelConfigurationProvider().GetConfiguration();
            var options = new AuthorizationClientOptions();
            var messageHandler = new MessageHandlerFactory().CreateMessageHandler();
            var authorizationClient = new AuthorizationClientFactory(messageHandler, configuration, options).CreateClient();
            return new SnelStartAuthorizationClient(authorizationClient, configuration, options);
        }

        internal ApiClient CreateApiClient(string accessToken)
        {
            if (string.IsNullOrEmpty(accessToken))
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            var httpClient = new HttpClient()
                .SetJsonAcceptHeader()
                .SetBearerAuthorizationHeader(accessToken)
                .SetSubscriptionKeyHeader(SubscriptionKey);
            var debugOutput = ConfigService.Current.UserSettings.ValueOf("BRANODEX.TordeLix.SnelStart.DebugOutput", false);
            return new ApiClient(httpClient, new UriProvider(ApiUri), debugOutput);
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.SnelstartNederland,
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
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.SnelstartNederland), DescriptionType.FriendlyName),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.SnelstartNederland), DescriptionType.MacroName),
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
            return new PMConnectorProperties
            {
                dataSavedToDataFolder = true,
                fdfFormat = eFDFFormat.XML,
                UseFdfSettings = true,
                EnableSettingsPerUser = true,
                UseConnectorForSaldiBalans = true
            };
        }
    }
}
