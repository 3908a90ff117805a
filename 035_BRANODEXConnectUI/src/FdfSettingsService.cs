using System.Reflection;
using System.Windows;
using BRANODEX.Connect.Afas.UI;
using BRANODEX.Connect.Asperion;
using BRANODEX.Connect.EBoekhouden;
using BRANODEX.Connect.ExactOnline;
using BRANODEX.Connect.IMuisOnline;
using BRANODEX.Connect.King.UI;
using BRANODEX.Connect.Minox;
using BRANODEX.Connect.Multivers;
using BRANODEX.Connect.SnelStart.UI;
using BRANODEX.Connect.SnelStartOnline;
using BRANODEX.Connect.Twinfield;
using BRANODEX.Connect.Visma;
using BRANODEX.Connect.Yuki;
using BRANODEX.CompositeControls;

namespace BRANODEX.Connect.UI
{
    /// <summary>
    /// Biedt een gestandaardiseerde manier aan om settingsvensters van BRANODEX-Connect connectoren te benaderen.
    /// Doordat alle BRANODEX-Connect UI-componenten gezamenlijk in deze bibliotheek verzameld worden om deze te openen
    /// kan diep in een omgeving waar de BRANODEX-Connect aangeroepen wordt met een enkele functie aanroep.
    /// Hierdoor worden de vele mimimale verschillen tussen de connectoren self-documenterend.
    /// </summary>
    public static class FdfSettingsService
    {
        /// <summary>
        /// BRANODEX-Connect settings openen voor de opgegeven klant/werkgever en gebruiker.
        /// </summary>
        /// <param name="connectorType">BRANODEX-Connector waarvan het settingsvenster geopend wordt</param>
        /// <param name="customerId">Klant/werkgever</param>
        /// <param name="owner">Het venster dat de eigenaar is van het dialoogvenster</param>
        /// <param name="employeeId">Medewerker</param>
        public static void OpenSettingsDialog(PmConnectors connectorType, int customerId, Window owner, int employeeId = 0)
        {
            // The context is built before the switch even though King, Afas and SnelStart never
            // use it; its constructor already resolves the application id, so the entry assembly
            // lookup runs for every connector type.
            var settingsConnectorContext = new SettingsConnectorContext(customerId, employeeId, (int) connectorType);

            // Each factory shows its dialog modally through DisplaySettings, so this method
            // returns only after the settings window is closed.
            switch (connectorType) {
                case PmConnectors.Multivers:
                    var multiversFactory     = new MultiversConnectorFactory(settingsConnectorContext);
                    multiversFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.Visma:
                    var vismaFactory         = new VismaConnectorFactory(settingsConnectorContext);
                    vismaFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.Asperion:
                    var asperionFactory      = new AsperionConnectorFactory(settingsConnectorContext);
                    asperionFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.IMuisOnline:
                    var iMuisFactory         = new IMuisOnlineConnectorFactory(settingsConnectorContext);
                    iMuisFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.Yuki:
                    var yukiFactory          = new YukiConnectorFactory(settingsConnectorContext);
                    yukiFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.EBoekhouden:
                    var eBoekhoudenFactory   = new EBoekhoudenConnectorFactory(settingsConnectorContext);
                    eBoekhoudenFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.SnelStartOnline:
                    var onlineSnelStartFactory = new SnelStartOnlineConnectorFactory(settingsConnectorContext);
                    onlineSnelStartFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.Minox:
                    var minoxFactory       = new MinoxConnectorFactory(settingsConnectorContext);
                    minoxFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.ExactOnline:
                    var exactOnlineFactory       = new ExactOnlineConnectorFactory(settingsConnectorContext);
                    exactOnlineFactory.DisplaySettings(owner);
                    break;

                // King, Afas and SnelStart have no factory; their own parameter forms are opened
                // directly with a fixed application id instead of the one derived from the entry
                // assembly.
                case PmConnectors.King:
                    DisplayKingSettings(owner, customerId, employeeId);
                    break;

                case PmConnectors.Twinfield:
                    var twinfieldFactory = new TwinfieldConnectorFactory(settingsConnectorContext);
                    twinfieldFactory.DisplaySettings(owner);
                    break;

                case PmConnectors.Afas:
                    DisplayAfasSettings(owner, customerId, employeeId);
                    break;

                case PmConnectors.SnelStart:
                    DisplaySnelStartSettings(owner, customerId, employeeId);
                    break;

                // Any PmConnectors value without a case, including an undefined integer cast to
                // the enum, ends here; the caller gets an error message rather than an exception.
                default:
                    Show.Dialog.Error("Oeps er wordt gevraagd om de settingsdialog van een niet gedefinieerde BRANODEX-Connector te openen.", owner);
                    break;
            }
        }

        /// <summary>
        /// BRANODEX-Connect settings openen voor de opgegeven klant/werkgever en gebruiker.
        /// </summary>
        /// <param name="owner">Het venster dat de eigenaar is van het dialoogvenster</param>
        /// <param name="relationId">Klant (PMR)</param>
        /// <param name="userId">Medewerker</param>
        private static void DisplayAfasSettings(Window owner, int relationId, int userId = 0)
        {
            // Afas takes relation and user first and the application id last; King below takes the
            // application id first, so the argument order differs per form.
            var parametersForm  = new Afas.UI.ConnectieParameters(relationId, userId, PMConnectApplicatieID.AFAS) {Owner = owner};
            // ShowDialog blocks until the form closes; setting Owner first keeps the dialog on top
            // of and centred relative to the calling window.
            parametersForm.ShowDialog();
        }

        /// <summary>
        /// BRANODEX-Connect settings openen voor de opgegeven klant/werkgever en gebruiker.
        /// </summary>
        /// <param name="owner">Het venster dat de eigenaar is van het dialoogvenster</param>
        /// <param name="relationId">Klant (PMR)</param>
        /// <param name="userId">Medewerker</param>
        private static void DisplayKingSettings(Window owner, int relationId, int userId = 0)
        {
            // Application id comes first for King, unlike the Afas and SnelStart forms.
            var parametersForm = new King.UI.ConnectieParameters(PMConnectApplicatieID.King, relationId, userId) {
                Owner = owner
            };
            parametersForm.ShowDialog();
        }

        /// <summary>
        /// BRANODEX-Connect settings openen voor de opgegeven klant/werkgever en gebruiker.
        /// </summary>
        /// <param name="owner">Het venster dat de eigenaar is van het dialoogvenster</param>
        /// <param name="relationId">Klant (PMR)</param>
        /// <param name="userId">Medewerker</param>
        private static void DisplaySnelStartSettings(Window owner, int relationId, int userId = 0)
        {
            var parametersForm  = new SnelStartParameters(relationId, userId, PMConnectApplicatieID.SnelStart) {Owner = owner};
            parametersForm.ShowDialog();
        }
    }

    /// <summary>
    /// Context passed to connector factories that only open settings: OutputFilePath,
    /// NumberOfPeriods and FirstPeriod are never assigned, so they stay null, 0 and 0.
    /// </summary>
    internal class SettingsConnectorContext : IConnectorContext
    {
        public SettingsConnectorContext(int customerId, int employeeId, int financialDataFormatId)
        {
            CustomerId            = customerId;
            EmployeeId            = employeeId;
            FinancialDataFormatId = financialDataFormatId;
            LoadApplicationId();
        }

        private void LoadApplicationId()
        {
            var assemblyName      = Assembly.GetEntryAssembly()?.GetName().Name;
            // The enum value was cast to int on the way in, so casting back gives the original
            // connector; this relies on FinancialDataFormatId holding a PmConnectors value.
            var connectorType     = (PmConnectors) FinancialDataFormatId;
            // Assembly.GetEntryAssembly() can return null when called from unmanaged code or some
            // test hosts, so assemblyName may be null here and the helper receives it as is.
            ApplicationId         = (int) PmConnectHelperService.getPMConnectApplicatieID(assemblyName, connectorType);
        }

        public int CustomerId            { get; }
        /// <summary>
        /// Private setter because the value is computed after the other properties are set, inside
        /// LoadApplicationId.
        /// </summary>
        public int ApplicationId         { get; private set; }
        public string OutputFilePath     { get; }
        public int EmployeeId            { get; }
        public int FinancialDataFormatId { get; }
        public int NumberOfPeriods       { get; }
        public int FirstPeriod           { get; }
    }
}
