/*
 * Resolves the addresses of the license file, downloads and license services for the environment
 * named in the server settings. Each property starts from production, reads its own settings key
 * only when server settings exist, and passes the result to a location lookup that yields the Uri.
 * Exception raising on the shared configuration service is switched off around the read and
 * switched on again after it.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Webservice.Base;
using BRANODEX.WebServices;
using System;

namespace ConfigurationWizard
{
    public static class SettingsInit
    {
        public static Uri GetLicenseFileServiceUri {
            get {
                var otapEnvironment = OtapEnvironments.production;
                // Set to true again below, whatever its value was before this getter ran.
                ConfigService.Current.RaiseException = false;
                if (ConfigService.Current.ServerSettings != null) {
                    // Production is also passed as the fallback value for this key.
                    otapEnvironment = ConfigService.Current.ServerSettings.ValueOf("BRANODEX.LicenseFileService.Environment", OtapEnvironments.production);
                }
                ConfigService.Current.RaiseException = true;
                return LicenseFileServiceLocation.GetLicenseFileServiceUriByOtapEnvironment(otapEnvironment);
            }
        }

        public static Uri UpdateManagerDownloadsUri {
            get {
                var otapEnvironment = OtapEnvironments.production;
                ConfigService.Current.RaiseException = false;
                if (ConfigService.Current.ServerSettings != null) {
                    otapEnvironment = ConfigService.Current.ServerSettings.ValueOf("BRANODEX.DownloadsService.Environment", OtapEnvironments.production);
                }
                ConfigService.Current.RaiseException = true;
                // This lookup returns a location object, so its Uri is taken.
                return UpdateManagerDownloadsLocation.GetUpdateManagerDownloadsLocationByOtapEnvironment(otapEnvironment).Uri;
            }
        }

        public static Uri LicenseServiceUri {
            get
            {
                var otapEnvironment = OtapEnvironments.production;
                ConfigService.Current.RaiseException = false;
                if (ConfigService.Current.ServerSettings != null) {
                    otapEnvironment = ConfigService.Current.ServerSettings.ValueOf("BRANODEX.LicenseService.Environment", OtapEnvironments.production);
                }
                ConfigService.Current.RaiseException = true;
                return LicenseServiceLocation.GetLicenseServiceLocationByOtapEnvironment(otapEnvironment).Uri;
            }
        }

    }
}
