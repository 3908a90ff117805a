using System;
using System.Net;
using System.Windows;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// Creates the connector and the settings dialog; both use the web service of iMUIS Online.
    /// </summary>
    public class IMuisOnlineConnectorFactory : ConnectorFactory
    {
        private static readonly Uri ServiceUri = new Uri("https://cloudswitch.imuisonline.com/ws1_xml.asmx");

        private ISettingAccessor _settingAccessor;

        public IMuisOnlineConnectorFactory(IConnectorContext context) : base(context)
        {
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        public override IPMConnector CreateConnector()
        {
            return new IMuisOnlineConnector(Context, GetSettingAccessor(), CreateServiceClient());
        }

        public override void DisplaySettings(Window owner)
        {
            var window = new SettingsWindow(new SettingsWindowModel(GetSettingAccessor(), CreateServiceClient()), owner);
            window.ShowDialog();
        }

        internal ISettingAccessor GetSettingAccessor()
        {
            return _settingAccessor ?? (_settingAccessor = new SettingAccessor(Context));
        }

        internal IServiceClient CreateServiceClient()
        {
            return new ServiceClient(ServiceUri);
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Imuis,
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
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Imuis), DescriptionType.FriendlyName),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Imuis), DescriptionType.MacroName),
                DescriptionFormat = "Description",
                AmountDebitFormat = "Debit",
                AmountCreditFormat = "Credit",
                YearFormat = "",
                JournalCodeFormat = "Code"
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
