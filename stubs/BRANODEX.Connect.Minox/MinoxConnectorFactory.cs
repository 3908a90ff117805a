// Stand-in for BRANODEX.Connect.Minox (the Minox connector, not in this source): the factory that
// ConnectorFactoryProvider and FdfSettingsService create. Its connector answers every trial balance request
// with the message that the connector is not available; its FDF is the default one of a connector without
// FDF needs, and its properties switch nothing on.
using System;
using System.Windows;

namespace BRANODEX.Connect.Minox
{
    public class MinoxConnectorFactory : ConnectorFactory
    {
        internal const string NotAvailable = "De Minox connector is in deze installatie niet beschikbaar.";

        public MinoxConnectorFactory(IConnectorContext context) : base(context)
        {
        }

        public override IPMConnector CreateConnector()
        {
            return new MinoxConnector();
        }

        public override void DisplaySettings(Window owner)
        {
            MessageBox.Show(owner, NotAvailable, "Minox", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        public static CurrentFDF GetFinancialDataFormat()
        {
            var description = PmConnectHelperService.DescriptionAttr(PmConnectors.Minox);
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Minox,
                FDFName = description.splitEnumDescription(DescriptionType.FriendlyName),
                Macro = description.splitEnumDescription(DescriptionType.MacroName),
                Format = (int)eFDFFormat.dontCare
            };
        }

        public static PMConnectorProperties GetProperties()
        {
            return new PMConnectorProperties();
        }

        private class MinoxConnector : IPMConnector
        {
            public void CreateWebclient() => throw new NotSupportedException();

            public string getSaldiBalans(int boekjaar, int periode) => NotAvailable;

            public CurrentFDF getFDFSettings() => GetFinancialDataFormat();

            public PMConnectorProperties getConnectorProperties() => GetProperties();

            public string doTestConnector(int boekjaar, int periodeNummer = 0) => NotAvailable;
        }
    }
}
