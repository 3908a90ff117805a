/*
 * Sends usage statistics to a remote WCF statistics service over a basic HTTP channel. The
 * constructor turns a StatisticsServiceLocatie value into an endpoint URL through its Description
 * attribute and creates the channel; with none it returns before any channel exists. Each send
 * method takes a server time token, such as the one getServerTimeToken returns. It wraps the
 * record in an encrypted token through TokenService and pushes it to the service, discarding
 * errors from the service call. GetStatisticsServiceLocatie picks the location from the machine
 * setting BRANODEX.Statistiek.Environment.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Management;
using BRANODEX.Configuration;
using BRANODEX.Webservice.Base;

namespace BRANODEX.Services.Statistics
{
    public class PmrStatisticsService
    {
        /// <summary>
        /// Stays null when the location is none, because the constructor returns before creating
        /// it.
        /// </summary>
        private PmStatisticsService.IPmStatisticsServiceChannel statisticsClient {get;set;}
        /// <summary>
        /// Its Description text becomes SenderIdentification in each token, while
        /// getServerTimeToken sends its enum name instead.
        /// </summary>
        private StatisticsSenderAthentication sender {get;set;}
        private StatisticsServiceLocatie serviceLocatie { get; set; }
        /// <summary>
        /// Derived from the URL scheme in the constructor; when true the binding uses transport
        /// security.
        /// </summary>
        private bool https { get; set; }
        private DateTime ServerTime { get; set; }

        public PmrStatisticsService(StatisticsSenderAthentication sender, StatisticsServiceLocatie serviceLocatie = StatisticsServiceLocatie.none)
        {
            this.serviceLocatie = serviceLocatie;
            this.sender = sender;
            // we hebben een test service met https nodig verwerking 
            //maar ook de productie service moet https kunnen hebben
            //we worden voorlopig niet echt lekker gehost dan enkel its with a lil little basic HTTP

            if (this.serviceLocatie == StatisticsServiceLocatie.none)
                return;
            string uri = this.serviceLocatie.DescriptionAttr();
            {
                // Lower-casing makes the scheme test ignore case; the Ontwikkel and Test URLs
                // start with https: and get transport security, while Productie and Acceptatie use
                // plain http.
                string url = (uri ?? string.Empty).ToLower();
                https = url.StartsWith("https:");
            }
            BasicHttpBinding binding = new BasicHttpBinding();
            if (https)
                binding.Security.Mode = BasicHttpSecurityMode.Transport;
            // All four timeouts are 15 seconds, and MaxReceivedMessageSize accepts responses up to
            // int.MaxValue bytes.
            binding.ReceiveTimeout = new TimeSpan(0, 0, 15); //Serervice timeouts
            binding.OpenTimeout = new TimeSpan(0, 0, 15);
            binding.CloseTimeout = new TimeSpan(0, 0, 15);
            binding.SendTimeout = new TimeSpan(0, 0, 15);
            binding.MaxReceivedMessageSize = int.MaxValue;
            HttpTransportBindingElement bindingelement = new HttpTransportBindingElement();
            bindingelement.TransferMode = TransferMode.Buffered;
            EndpointAddress address = new EndpointAddress(uri);
            ChannelFactory<PmStatisticsService.IPmStatisticsServiceChannel> factory = new ChannelFactory<PmStatisticsService.IPmStatisticsServiceChannel>(binding, address);
            // CreateChannel returns the client proxy; no explicit Open is called, so WCF opens the
            // channel on the first call.
            statisticsClient = factory.CreateChannel();
        }      
        public void sendRecordModuleStatistics(ServiceRecordModuleUsageRecord serviceRecordModuleUsage, string serverTimeToken)
        {            
            // The token is built outside the try, so a failure while serializing or encrypting
            // reaches the caller; only errors from the service call are discarded.
            string token = TokenService.CreateTokenRecordModuleUsage(serviceRecordModuleUsage, this.sender, serverTimeToken);
            try
            {
                statisticsClient.SetRecordModuleUsage(token);
            }
            catch
            {
            }
        }
        public void sendSaldibalansStatistics(serviceBbUsageRecord usageRecord, string serverTimeToken)
        {
            try
            {
                // A failure reading the Windows version leaves a fixed Dutch error text in the
                // record instead of stopping the send.
                usageRecord.WindowsVersie = getWindowsVersion();
            }
            catch
            {
                usageRecord.WindowsVersie = "fout bij ophalen versie";
            }
            
            string token = TokenService.CreateTokenBbUsage(usageRecord, this.sender, serverTimeToken);
            try
            {
                statisticsClient.SetBbUsageRecord(token);
            }
            catch
            {
            }
        }
        public void sendUpdateManagerStatistics(serviceUpdateManagerUsageRecord usageRecord, string serverTimeToken)
        {
            try
            {
                usageRecord.WindowsVersie = getWindowsVersion();
                // Reached only when the version lookup succeeded; if getWindowsVersion throws,
                // IsFramework48 keeps whatever the caller set.
                usageRecord.IsFramework48 = true;
            }
            catch
            {
                usageRecord.WindowsVersie = "fout bij ophalen versie";
            }
            
            string token = TokenService.CreateTokenUdateManUsage(usageRecord, this.sender, serverTimeToken);
            try
            {
                statisticsClient.SetUpdateManagerusageRecord(token);
            }
            catch
            {
            }
        }
        public string getServerTimeToken()
        {
            // The sender's enum name, e.g. "PmUpdateManager" and not its Description, is UTF-8
            // encoded and Base64'd; TokenService.validateGetTimeTokenRequest reverses this and
            // compares against the enum names. Unlike the send methods, errors here reach the
            // caller.
            string encToken = System.Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(this.sender.ToString()));
            return statisticsClient.GetServerTimeToken(encToken);
        }
        private string getWindowsVersion()
        {
            // The loop keeps the text of the last returned OS object and gives an empty string
            // when WMI returns none; the format is Caption, Version, service pack major and minor,
            // separated by spaces.
            ManagementObjectSearcher objOSDetails = new ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem");
            string strVersion = String.Empty;
            foreach (ManagementObject mo in objOSDetails.Get())
            {
                strVersion = mo.Properties["Caption"].Value.ToString().Trim() + " " + mo.Properties["Version"].Value.ToString() + " " + mo.Properties["ServicePackMajorVersion"].Value.ToString() + " " + mo.Properties["ServicePackMinorVersion"].Value.ToString();
            }
            return strVersion;
        }

        public static StatisticsServiceLocatie GetStatisticsServiceLocatie()
        {
            StatisticsServiceLocatie retValue = StatisticsServiceLocatie.none;
            OtapEnvironments OTAP;
            // The setting defaults to "Production" and is lower-cased so it can match the
            // lower-case OtapEnvironments names such as production; a value that does not parse
            // falls back to production.
            if (!Enum.TryParse<OtapEnvironments>(ConfigService.Current.MachineSettings.ValueOf<string>("BRANODEX.Statistiek.Environment", "Production").ToLower(), out OTAP))
            {
                OTAP = BRANODEX.Webservice.Base.OtapEnvironments.production;
            }
            // development maps to Ontwikkel, test and acceptance map to Acceptatie, and every
            // other value maps to Productie, so Test is never returned from here.
            switch (OTAP)
            {
                case BRANODEX.Webservice.Base.OtapEnvironments.development:
                    retValue = StatisticsServiceLocatie.Ontwikkel;
                    break;
                case BRANODEX.Webservice.Base.OtapEnvironments.test:
                case BRANODEX.Webservice.Base.OtapEnvironments.acceptance:
                    retValue = StatisticsServiceLocatie.Acceptatie;
                    break;
                case BRANODEX.Webservice.Base.OtapEnvironments.undefined:
                case BRANODEX.Webservice.Base.OtapEnvironments.production:
                    retValue = StatisticsServiceLocatie.Productie;
                    break;
                default:
                    retValue = StatisticsServiceLocatie.Productie;
                    break;
            }
            return retValue;
        }
    }
}
