using System;
using System.ComponentModel;
using BRANODEX.Configuration;
using BRANODEX.SBR;
using BRANODEX.Services;
using BRANODEX.Webservice.Base;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Adres van de SBR web service per omgeving (Description).
    /// </summary>
    public enum PmSbrServiceLocatie
    {
        Ongedefinieerd,
        [Description("https://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")] Productie,
        [Description("https://webservices-tp-acc.example/OTP-WUS-PROD/WebServicesSBR.asmx")] Acceptatie,
        [Description("https://webservices-tp-tst.example/OTP-WUS-PROD/WebServicesSBR.asmx")] Test,
        [Description("http://localhost:8734/OTP-WUS-PROD/WebServicesSBR.asmx")] Ontwikkeling
    }

    /// <summary>
    /// Adres van de SbrReportsService per omgeving (Description).
    /// </summary>
    public enum PmSbrReportsServiceLocatie
    {
        None,
        [Description("https://sbrreports.example/SbrReportsSvc.svc")] Productie,
        [Description("https://sbrreports-acc.example/SbrReportsSvc.svc")] Acceptatie,
        [Description("https://sbrreports-tst.example/SbrReportsSvc.svc")] Test,
        [Description("http://localhost:8733/SbrReportsSvc.svc")] Ontwikkeling
    }
}

namespace BRANODEX.Base
{
    /// <summary>
    /// Omgeving van de SBR services, uit de serverinstelling "BRANODEX.Sbr.Environment" (standaard productie).
    /// </summary>
    public class SettingsInit
    {
        public static SettingsInit Current { get; } = new SettingsInit();

        public OtapEnvironments OtapEnvironment { get; private set; }
        public PmSbrServiceLocatie SbrServiceLocatie { get; private set; }
        public PmSbrReportsServiceLocatie SbrReportServiceLocation { get; private set; }

        public Uri SbrWebServiceUri
        {
            get { return new Uri(EnumService.DescriptionAttr(SbrServiceLocatie)); }
        }

        public SettingsInit()
        {
            string env = null;
            ConfigService.Current.RaiseException = false;
            if (ConfigService.Current.ServerSettings != null)
            {
                env = ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.Sbr.Environment", null);
            }
            ConfigService.Current.RaiseException = true;

            OtapEnvironments otapEnvironment;
            if (env == null || !Enum.TryParse(env, true, out otapEnvironment))
            {
                otapEnvironment = OtapEnvironments.production;
            }
            OtapEnvironment = otapEnvironment;

            switch (OtapEnvironment)
            {
                case OtapEnvironments.development:
                    SbrServiceLocatie = PmSbrServiceLocatie.Ontwikkeling;
                    SbrReportServiceLocation = PmSbrReportsServiceLocatie.Ontwikkeling;
                    break;
                case OtapEnvironments.test:
                    SbrServiceLocatie = PmSbrServiceLocatie.Test;
                    SbrReportServiceLocation = PmSbrReportsServiceLocatie.Test;
                    break;
                case OtapEnvironments.acceptance:
                    SbrServiceLocatie = PmSbrServiceLocatie.Acceptatie;
                    SbrReportServiceLocation = PmSbrReportsServiceLocatie.Acceptatie;
                    break;
                default:
                    SbrServiceLocatie = PmSbrServiceLocatie.Productie;
                    SbrReportServiceLocation = PmSbrReportsServiceLocatie.Productie;
                    break;
            }
        }
    }
}
