/*
 * Supplies a configuration directory path from application settings, and falls back to a fixed
 * local directory if reading that setting throws.
 */
namespace BRANODEX
{
    public static class BaseSettings
    {
        public static string ConfigPath
        {
            get { return GetConfigPath(); }
        }

        private static string GetConfigPath()
        {
            try
            {
                return BRANODEX.Properties.Settings.Default.ConfigPath;
            }
            catch
            {
                // This is reached only when reading the setting throws; a stored null or empty
                // value is returned unchanged.
                return @"C:\BRANODEX";
            }
        }
    }
}
