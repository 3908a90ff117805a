/*
 * Opens the application's registry keys under Software, choosing between LocalMachine and
 * CurrentUser from the RegKeyLevel value stored in the LocalMachine key. When that value is empty,
 * the key is opened for writing, marked as "HKEY_LOCAL_MACHINE" and returned. Any other level
 * sends the caller to a CurrentUser key, which is created if absent. Returned keys are not
 * disposed here, so the caller owns them.
 */
using Microsoft.Win32;

namespace BusinessLogic
{
    public static class RegistryService
    {
        public static RegistryKey GetWelraLorKey()
        {
            return GetKey(@"Software\WelraLor");
        }

        public static RegistryKey GetReportKey()
        {
            return GetKey(@"Software\WelraLor\BRANODEX-Report");
        }

        public static RegistryKey GetDataKey()
        {
            return GetKey(@"Software\WelraLor\BRANODEX-Record\Data");
        }

        /// <summary>
        /// The key must exist under LocalMachine even when CurrentUser is used in the end; if it is
        /// missing, a ServiceException is thrown.
        /// </summary>
        private static RegistryKey GetKey(string keyName)
        {
            var local = Registry.LocalMachine;
            if (local == null)
            {
                throw new BRANODEX.ServiceException("Kan registry base key niet lezen:\r\nHKEY_LOCAL_MACHINE");
            }

            var localMachineKey = local.OpenSubKey(keyName, false);
            if (localMachineKey == null)
            {
                throw new BRANODEX.ServiceException(string.Format("Kan registry key niet openen:\r\nHKEY_LOCAL_MACHINE\\{0}", keyName));
            }

            // A missing RegKeyLevel value reads as "".
            var level = (string)localMachineKey.GetValue("RegKeyLevel", "");
            if (string.IsNullOrEmpty(level))
            {
                // Writing the level makes later calls take the LocalMachine branch below.
                var key = Registry.LocalMachine.OpenSubKey(keyName, true);
                key.SetValue("RegKeyLevel", "HKEY_LOCAL_MACHINE");
                return key;
            }

            if (level == "HKEY_LOCAL_MACHINE")
            {
                return Registry.LocalMachine.OpenSubKey(keyName, true);
            }

            // Any level other than "" or "HKEY_LOCAL_MACHINE" ends here.
            var user = Registry.CurrentUser;
            if (user == null)
            {
                throw new BRANODEX.ServiceException("Kan registry base key niet lezen:\r\nHKEY_CURRENT_USER");
            }

            var currentUserKey = user.CreateSubKey(keyName);
            if (currentUserKey == null)
            {
                throw new BRANODEX.ServiceException(string.Format("Kan registry key niet openen:\r\nHKEY_CURRENT_USER\\{0}", keyName));
            }

            return currentUserKey;
        }
    }
}
