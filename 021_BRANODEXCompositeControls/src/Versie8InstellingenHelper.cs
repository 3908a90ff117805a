/*
 * Reads SQL Server connection settings from the registry and returns them as a DataBaseInfo, or
 * null when the key or a value cannot be read. GetDataKey picks the registry hive, and
 * ReadDataBaseInfo turns that key's values into the result.
 */
using Microsoft.Win32;
using BRANODEX.Configuration;

namespace BRANODEX.CompositeControls
{
    static class Versie8InstellingenHelper
    {
        public static DataBaseInfo GetDatabaseInfo()
        {
            RegistryKey regKeyData = GetDataKey();
            if (regKeyData == null)
                return null;

            return ReadDataBaseInfo(regKeyData);
        }

        /// <summary>
        /// The machine-wide key is read first; when its RegKeyLevel value is anything other than
        /// "HKEY_LOCAL_MACHINE", the same path under the current user is used instead. Any
        /// exception, including one from a missing machine key, yields null.
        /// </summary>
        private static RegistryKey GetDataKey()
        {
            try
            {
                RegistryKey regKeyData = Registry.LocalMachine.OpenSubKey(@"Software\WelraLor\BRANODEX-Record\Data", false);
                string regKeyLevel = (string)regKeyData.GetValue("RegKeyLevel", "");
      
                if (string.IsNullOrEmpty(regKeyLevel))
                    regKeyLevel = "HKEY_LOCAL_MACHINE";

                if (regKeyLevel != "HKEY_LOCAL_MACHINE")
                    regKeyData = Registry.CurrentUser.OpenSubKey(@"Software\WelraLor\BRANODEX-Record\Data", false);

                return regKeyData;
            }
            catch
            {
                return null;
            }
        }
        
        private static DataBaseInfo ReadDataBaseInfo(RegistryKey regKeyData)
        {
            if (regKeyData == null)
                return null;

            try
            {
                string servernaam = System.Convert.ToString(regKeyData.GetValue("Server"));

                var port = 0;
                var portString = System.Convert.ToString(regKeyData.GetValue("Port"));
                // A port that does not parse leaves port at 0.
                if (!string.IsNullOrWhiteSpace(portString))
                    int.TryParse(portString, out port);

                // An empty or missing Trusted value counts as trusted, as do "yes", "ja" and
                // "true" in any letter case.
                string trusted = System.Convert.ToString(regKeyData.GetValue("Trusted")).ToLower();
                bool isTrusted = string.IsNullOrWhiteSpace(trusted) || trusted == "yes" || trusted == "ja" || trusted == "true";

                // The port is merged into the server name here, which is why Port is set to 0.
                return new DataBaseInfo()
                {
                    ServerNaam = DatabaseHelper.CreateServernaamMetPort(servernaam, port),
                    Port = 0, // geen port hier, want die is al toegepast bij het samenstellen v/d servernaam
                    DataBaseNaam = System.Convert.ToString(regKeyData.GetValue("Database")),
                    GebruikersNaam = System.Convert.ToString(regKeyData.GetValue("UID")),
                    Wachtwoord = System.Convert.ToString(regKeyData.GetValue("PWD")),
                    IsTrusted = isTrusted, 
                    Protocol = "TCP",
                    Type = "SQL"
                };
            }
            catch
            {
                return null;
            }
        }
    }
}
