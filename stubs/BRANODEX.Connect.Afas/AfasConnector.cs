// Stand-in for BRANODEX.Connect.Afas (the Afas connector, not in this source): the connector that
// ConnectCommonApplogic builds and the settings form that FdfSettingsService opens. The connector answers
// every trial balance request with the message that it is not available; its FDF is the default one of a
// connector without FDF needs, and its properties switch nothing on.
using System;
using System.Windows;

namespace BRANODEX.Connect.Afas.AppLogic
{
    public class AfasConnector
    {
        internal const string NotAvailable = "De Afas connector is in deze installatie niet beschikbaar.";

        public AfasConnector(PMConnectorProperties properties)
        {
            Properties = properties ?? throw new ArgumentNullException(nameof(properties));
        }

        public PMConnectorProperties Properties { get; }

        public string getSaldiBalans(int boekjaar, int periode) => NotAvailable;

        public static CurrentFDF getFDFSettings()
        {
            var description = PmConnectHelperService.DescriptionAttr(PmConnectors.Afas);
            return new CurrentFDF
            {
                FDFID = (int)PmConnectors.Afas,
                FDFName = description.splitEnumDescription(DescriptionType.FriendlyName),
                Macro = description.splitEnumDescription(DescriptionType.MacroName),
                Format = (int)eFDFFormat.dontCare
            };
        }

        public static PMConnectorProperties getConnectorProperties()
        {
            return new PMConnectorProperties();
        }
    }
}

namespace BRANODEX.Connect.Afas.UI
{
    /// <summary>
    /// The settings form: it only tells that the connector is not available.
    /// </summary>
    public class ConnectieParameters : Window
    {
        public ConnectieParameters(int relatieId, int medewerkerId, PMConnectApplicatieID applicatieId)
        {
            Title = "Afas";
            SizeToContent = SizeToContent.WidthAndHeight;
            WindowStartupLocation = WindowStartupLocation.CenterOwner;
            Content = new System.Windows.Controls.TextBlock { Text = AppLogic.AfasConnector.NotAvailable, Margin = new Thickness(20) };
        }
    }
}
