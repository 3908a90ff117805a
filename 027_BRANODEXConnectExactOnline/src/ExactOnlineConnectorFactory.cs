using System;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Windows;
using System.Windows.Threading;
using BRANODEX.Configuration;
using BRANODEX.Connect.ExactOnline.Rest;
using BRANODEX.Connect.ExactOnline.Xml;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.IO.Pipes;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// Creates the connector and the settings dialog, and the clients they share: the sign-in (OAuth, in a
	/// browser window, with tokens kept by the token server), the REST client and the XML download client.
	/// </summary>
	public class ExactOnlineConnectorFactory : ConnectorFactory
	{
		private const string RestUri = "https://start.exactonline.nl/api/v1/";
		private const string XmlUri = "https://start.exactonline.nl/docs/";

		private ISettingAccessor _settingAccessor;
		private IMessageHandler _messageHandler;
		private IIdentityModelConfiguration _identityModelConfiguration;
		private AuthorizationClientOptions _authorizationClientOptions;
		private IAccessTokenRepository _accessTokenRepository;
		private ICookieRepository _cookieRepository;

		public ExactOnlineConnectorFactory(IConnectorContext context) : base(context)
		{
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
		}

		public override IPMConnector CreateConnector()
		{
			TokenManager.EnsureRunning();
			return new ExactOnlineConnector(this, Context);
		}

		public override void DisplaySettings(Window owner)
		{
			TokenManager.EnsureRunning();
			var window = new SettingsWindow(new SettingsWindowModel(this), owner);
			window.ShowDialog();
		}

		internal ISettingAccessor GetSettingAccessor()
		{
			return _settingAccessor ?? (_settingAccessor = new SettingAccessor(Context));
		}

		internal RestClient CreateRestClient(string accessToken)
		{
			return new RestClient(CreateHttpClient(accessToken, "application/json"), new RestUriProvider(RestUri));
		}

		internal XmlClient CreateXmlClient(string accessToken)
		{
			return new XmlClient(CreateHttpClient(accessToken, "application/xml"), new XmlUriProvider(XmlUri));
		}

		private static HttpClient CreateHttpClient(string accessToken, string mediaType)
		{
			if (string.IsNullOrEmpty(accessToken)) throw new ArgumentNullException(nameof(accessToken));

			var httpClient = new HttpClient();
			httpClient.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue(mediaType));
			httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
			return httpClient;
		}

		internal IAuthorizationClient CreateAuthorizationClient()
		{
			var configuration = GetIdentityModelConfiguration();
			var options = GetClientOptions();
			var authorizationClient = new AuthorizationClientFactory(GetMessageHandler(), configuration, options).CreateClient();
			return new CachedAuthorizationClient(authorizationClient, configuration, options, GetAccessTokenRepository(), GetCookieRepository());
		}

		private IMessageHandler GetMessageHandler()
		{
			if (_messageHandler == null)
			{
				Dispatcher dispatcher = Application.Current.Dispatcher;
				var profilePath = Path.Combine(ConfigService.Current.UserPath, "Browser");
				_messageHandler = new MessageHandlerFactory(dispatcher, profilePath, GetCookieRepository()).CreateMessageHandler();
			}
			return _messageHandler;
		}

		internal IIdentityModelConfiguration GetIdentityModelConfiguration()
		{
			return _identityModelConfiguration ?? (_identityModelConfiguration = new IdentityModelConfigurationProvider().GetConfiguration());
		}

		internal AuthorizationClientOptions GetClientOptions()
		{
			return _authorizationClientOptions ?? (_authorizationClientOptions = new AuthorizationClientOptions
			{
				ClientId = "<client-id>",
				ClientSecret = "<client-secret>"
			});
		}

		internal IAccessTokenRepository GetAccessTokenRepository()
		{
			return _accessTokenRepository ?? (_accessTokenRepository = new AccessTokenRepository(new NamedPipeClient(PipeNameProvider.GetUserPipeName("TokenServer"), 10000)));
		}

		private ICookieRepository GetCookieRepository()
		{
			return _cookieRepository ?? (_cookieRepository = new CookieRepository(new NamedPipeClient(PipeNameProvider.GetUserPipeName("TokenServer"), 10000)));
		}

		/// <summary>
		/// The credit amounts of the balances are negative, so NegativeCredit is set.
		/// </summary>
		public static CurrentFDF GetFinancialDataFormat()
		{
			return new CurrentFDF
			{
				FDFID = (int)PmConnectors.ExactOnline,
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
				FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.ExactOnline), DescriptionType.FriendlyName),
				InLine = false,
				Version = "",
				RBEFormat = "",
				Remark = "",
				Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.ExactOnline), DescriptionType.MacroName),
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
