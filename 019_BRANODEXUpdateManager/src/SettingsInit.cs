/*
 * Resolves the deployment environment from server settings, falling back to production, and maps
 * it to the matching update downloads URI.
 */
using BRANODEX.Configuration;
using BRANODEX.Webservice.Base;
using System;

namespace BRANODEX.UpdateManager
{
    public static class SettingsInit
    {
        public static OtapEnvironments OtapEnvironment
        {
            get {
                OtapEnvironments otapEnv = OtapEnvironments.production;
                string envString = null;

                // turn off exceptions in case some id not defined
                ConfigService.Current.RaiseException = false;
                // With no server settings, envString stays null and the environment stays
                // production.
                if (ConfigService.Current.ServerSettings != null)
                {
                    envString = ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.DownloadsService.Environment", "production");
                }

                // Lowercasing lets a setting such as Production match the lowercase enum member; a
                // failed TryParse leaves its default value, so production is set again.
                if (envString != null && !Enum.TryParse(envString.ToLower(), out otapEnv))
                {
                    otapEnv = OtapEnvironments.production;
                }
                ConfigService.Current.RaiseException = true;
                return otapEnv;
            }
        }

        public static Uri GetDownloadsUri
        {
            get {
                return UpdateManagerDownloadsLocation.GetUpdateManagerDownloadsLocationUriByOtapEnvironment(OtapEnvironment);
            }
        }
    }
}
