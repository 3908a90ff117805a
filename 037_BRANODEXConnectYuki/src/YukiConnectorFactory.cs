using System;
using System.Net;
using System.Windows;
using BRANODEX.Connect.Yuki.Services;

namespace BRANODEX.Connect.Yuki
{
    /// <summary>
    /// Creates the connector and the settings dialog; both sign in on the Yuki web services with the stored
    /// access key.
    /// </summary>
    public class YukiConnectorFactory : ConnectorFactory
    {
        private static readonly Uri AccountingUri = new Uri("https://api.yukiworks.nl/ws/Accounting.asmx");
        private static readonly Uri AccountingInfoUri = new Uri("https://api.yukiworks.nl/ws/AccountingInfo.asmx");

        private ISettingAccessor _settingAccessor;

        public YukiConnectorFactory(IConnectorContext context) : base(context)
        {
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        public override IPMConnector CreateConnector()
        {
            return new YukiConnector(Context, GetSettingAccessor(), CreateClientFactory());
        }

        public override void DisplaySettings(Window owner)
        {
            var window = new SettingsWindow(new SettingsWindowModel(GetSettingAccessor(), CreateClientFactory()), owner);
            window.ShowDialog();
        }

        private ISettingAccessor GetSettingAccessor()
        {
            return _settingAccessor ?? (_settingAccessor = new SettingAccessor(Context));
        }

        private static IClientFactory CreateClientFactory()
        {
            return new ClientFactory(AccountingUri, AccountingInfoUri);
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Yuki,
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
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Yuki), DescriptionType.FriendlyName),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.Yuki), DescriptionType.MacroName),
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
