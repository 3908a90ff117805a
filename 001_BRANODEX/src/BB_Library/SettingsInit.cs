/*
 * Reads the statistics environment from machine settings and maps it to the statistics service
 * location, held on a shared instance that the static constructor builds on first use of the type.
 */
using BRANODEX.Configuration;
using BRANODEX.Services.Statistics;
using BRANODEX.Webservice.Base;

namespace BB_Library
{
    public class SettingsInit
    {
        public OtapEnvironments OtapEnvironment { get; set; }
        public StatisticsServiceLocatie statisticsServiceLocatie { get; set; }

        public static SettingsInit Current { get; private set; }

        static SettingsInit()
        {
            SettingsInit.Current = new SettingsInit();
        }

        public SettingsInit()
        {
            Initialize();
        }

        public void Initialize()
        {
            var env = OtapEnvironments.production;

            // Lowercasing lets the default "Production" and values like "Test" match the lowercase
            // enum names, since this TryParse overload is case-sensitive; an unparsable value
            // becomes undefined.
            if (!System.Enum.TryParse(ConfigService.Current.MachineSettings.ValueOf<string>("PM.Statistiek.Environment", "Production").ToLower(), out env))
            {
                OtapEnvironment = OtapEnvironments.undefined;
            }
            else
            {
                OtapEnvironment = env;
            }

            switch (OtapEnvironment)
            {
                case OtapEnvironments.development:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Ontwikkel;
                    break;
                case OtapEnvironments.test:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Test;
                    break;
                // An unrecognised setting falls back to the production service.
                case OtapEnvironments.undefined:
                case OtapEnvironments.production:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Productie;
                    break;
                // Reached by numeric strings such as "7", which TryParse accepts even when no
                // named member matches.
                default:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Productie;
                    break;
            }
        }
    }
}
