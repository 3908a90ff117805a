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
            var env = OtapEnvironments.Production;

            if (!System.Enum.TryParse(ConfigService.Current.MachineSettings.ValueOf<string>("PM.Statistiek.Environment", "Production").ToLower(), out env))
            {
                OtapEnvironment = OtapEnvironments.Undefined;
            }
            else
            {
                OtapEnvironment = env;
            }

            switch (OtapEnvironment)
            {
                case OtapEnvironments.Development:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Local;
                    break;
                case OtapEnvironments.Test:
                case OtapEnvironments.CustomTest:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Test;
                    break;
                case OtapEnvironments.Undefined:
                case OtapEnvironments.Production:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Production;
                    break;
                default:
                    statisticsServiceLocatie = StatisticsServiceLocatie.Production;
                    break;
            }
        }
    }
}
