/*
 * Lazily creates one connector, one setting accessor and one service client per factory instance
 * and then caches them. CreateConnector and DisplaySettings therefore share the same accessor and
 * client, and credentials edited in the settings dialog are the ones the connector reads. The
 * static methods describe the XML the connector writes: rows tagged LedgerAccountBalance under a
 * TrialBalance root, with Code, Description, Debit and Credit columns.
 */
using System;
using System.Windows;
using BRANODEX.Connect.EBoekhouden.Services;
using Session = BRANODEX.Connect.EBoekhouden.Services.Session;

namespace BRANODEX.Connect.EBoekhouden
{
    public class EBoekhoudenConnectorFactory : ConnectorFactory
    {
        private IPMConnector _connector;
        private ISettingAccessor _settingAccessor;
        private IServiceClient _serviceClient;

        public EBoekhoudenConnectorFactory(IConnectorContext context) : base(context)
        {
        }

        /// <summary>
        /// Only the first call builds the connector, and later calls return the same instance.
        /// Settings still take effect because the connector reads them through the shared accessor
        /// each time it runs.
        /// </summary>
        public override IPMConnector CreateConnector()
        {
            if (_connector == null)
            {
                var settingAccessor = GetSettingAccessor();
                var serviceClient = GetServiceClient();
                _connector = new EBoekhoudenConnector(Context, settingAccessor, serviceClient);
            }
            return _connector;
        }

        private ISettingAccessor GetSettingAccessor()
        {
            if (_settingAccessor == null)
            {
                _settingAccessor = new SettingAccessor(Context);
            }
            return _settingAccessor;
        }

        private IServiceClient GetServiceClient()
        {
            if (_serviceClient == null)
            {
                // This sets a process-wide default before the first client is created, so every
                // later ServicePointManager connection in the process uses TLS 1.2.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
                _serviceClient = new ServiceClient();
            }
            return _serviceClient;
        }

        public override void DisplaySettings(Window owner)
        {
            var settingAccessor = GetSettingAccessor();
            var serviceClient = GetServiceClient();
            // The dialog result is ignored; any saving happens inside the view model through the
            // shared accessor.
            var view = new SettingsView(new SettingsViewModel(settingAccessor, serviceClient), owner);
            view.ShowDialog();
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            // RowTag, GlobalTag and the column formats match the XmlElement names in TrialBalance
            // and LedgerAccountBalance. The decimal point is "." because XmlSerializer writes
            // decimals in invariant form.
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.EBoekhouden,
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
                FDFName = PmConnectors.EBoekhouden.DescriptionAttr().splitEnumDescription(DescriptionType.Normal),
                InLine = false,
                Version = "",
                RBEFormat = "",
                Remark = "",
                Macro = PmConnectors.EBoekhouden.DescriptionAttr().splitEnumDescription(DescriptionType.Macro),
                DescriptionFormat = "Description",
                AmountDebitFormat = "Debit",
                AmountCreditFormat = "Credit",
                YearFormat = "",
                JournalCodeFormat = "Code"
            };
        }

        /// <summary>
        /// These flags mark the output as an XML file in the data folder, with settings kept per
        /// user.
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
    }
}
