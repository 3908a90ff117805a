using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;

namespace BRANODEX.Configuration
{
    /// <summary>
    /// Biedt een aantal hulpmiddelen in het omgang met padinstellingen.
    /// </summary>
    public static class PathExtensions
    {
        /// <summary>
        /// Bepaalt of de instellingen geparametriseerd zijn met de gegeven <see cref="StandardLocation">locatie</see>.
        /// </summary>
        /// <param name="settings">Het verwijzen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="standardLocation">De standaardlocatie die opgevraagd moet worden.</param>
        /// <returns><c>True</c> als de opgezochte locatie is geparametriseerd;
        /// anders <c>False</c>.</returns>
        public static bool HasPath(this ISettingAccessor settings, StandardLocation standardLocation) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // Enum.IsDefined rejects values cast from an integer that are not a named member.
            // Without this check, ToString would produce a number and an unintended key would be
            // used.
            if (!Enum.IsDefined(typeof(StandardLocation), standardLocation)) {
                throw new ArgumentOutOfRangeException("standardLocation", standardLocation, string.Format("StandardLocation Not Defined: {0}", standardLocation));
            }

            return settings.Has(standardLocation.ToString());
        }

        /// <summary>
        /// Haalt de opgegeven <paramref name="key" /> op, evt. met omgevingsvariabelen uitgebreid, anders is de standaardwaarde <c>null</c>.
        /// </summary>
        /// <param name="settings">Het te doorzoeken <see cref="ISettingAccessor" />-object.</param>
        /// <param name="key">De opgezochte locatie.</param>
        /// <param name="expandEnvironmentVariables"><see cref="Boolean" /> die aangeeft of omgevingsvariabelen uitgebreid dienen te worden.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>Het pad als <see cref="string" /> of <c>null</c> als het niet geparametriseerd kon worden.</returns>
        public static string GetPath(this ISettingAccessor settings, string key, bool expandEnvironmentVariables = true, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (string.IsNullOrEmpty(key)) {
                throw new ArgumentNullException("key");
            }

            string result = settings.ValueOf(key, defaultValue);
            // Expansion is skipped for null or empty results. SanitizePath then runs in both cases
            // and leaves null or empty unchanged.
            if (expandEnvironmentVariables && !string.IsNullOrEmpty(result)) {
                result = result.ExpandEnvironmentVariables();
            }

            result = SanitizePath(result);
            return result;
        }

        /// <summary>
        /// Haalt de opgegeven <paramref name="standardLocation" /> op, evt. met omgevingsvariabelen uitgebreid, anders is de standaardwaarde <c>null</c>.
        /// </summary>
        /// <param name="settings">Het te doorzoeken <see cref="ISettingAccessor" />-object.</param>
        /// <param name="standardLocation">De opgezochte locatie.</param>
        /// <param name="expandEnvironmentVariables"><see cref="Boolean" /> die aangeeft of omgevingsvariabelen uitgebreid dienen te worden.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>Het pad als <see cref="String" /> of <c>null</c> als het niet geparametriseerd kon worden.</returns>
        public static string GetPath(this ISettingAccessor settings, StandardLocation standardLocation, bool expandEnvironmentVariables = true, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (!Enum.IsDefined(typeof(StandardLocation), standardLocation)) {
                throw new ArgumentOutOfRangeException("standardLocation", standardLocation, string.Format("StandardLocation Not Defined: {0}", standardLocation));
            }

            return GetPath(settings, standardLocation.ToString(), expandEnvironmentVariables, defaultValue);
        }

        /// <summary>
        /// Schrijft de gegeven <paramref name="standardLocation" /> naar de instellingen.
        /// </summary>
        /// <param name="settings">Het te doorzoeken <see cref="ISettingAccessor" />-object.</param>
        /// <param name="standardLocation">De te schrijven locatie.</param>
        /// <param name="path">De te schrijven locatie.</param>
        /// <returns>De instelling omgeving.</returns>
        public static ISettingAccessor SetPath(this ISettingAccessor settings, StandardLocation standardLocation, string path) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (!Enum.IsDefined(typeof(StandardLocation), standardLocation)) {
                throw new ArgumentOutOfRangeException("standardLocation", standardLocation, string.Format("StandardLocation Not Defined: {0}", standardLocation));
            }

            SetPath(settings, standardLocation.ToString(), path);
            return settings;
        }

        /// <summary>
        /// Schrijft de gegeven <paramref name="path" /> voor de meegegeven <paramref name="key" /> naar de instellingen.
        /// </summary>
        /// <param name="settings">Het te doorzoeken <see cref="ISettingAccessor" />-object.</param>
        /// <param name="key">De te schrijven locatie.</param>
        /// <param name="path">De te schrijven locatie.</param>
        /// <returns>De instelling omgeving.</returns>
        public static ISettingAccessor SetPath(this ISettingAccessor settings, string key, string path) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (string.IsNullOrEmpty(key)) {
                throw new ArgumentNullException("key");
            }

            // The path is normalized before storing, so stored values are always in the same shape
            // as the values GetPath returns. A null or empty path is stored as is.
            path = SanitizePath(path);
            settings.SetValueOf(key, path);
            return settings;
        }

        /// <summary>
        /// Haalt een map op evt. met omgevingsvariabelen uitgebreid.
        /// </summary>
        /// <param name="path">Het te doorzoeken padobject.</param>
        /// <returns>Het pad als <see cref="string" /> of <c>null</c> wanneer het pad niet geparametriseerd kon worden.</returns>
        public static string ExpandEnvironmentVariables(this string path) {
            // Null and empty input both return null, so an empty string never comes back from this
            // method.
            if (string.IsNullOrEmpty(path)) {
                return null;
            }

            IDictionary<string, string> specialFolders = GetSpecialFolders();
            foreach (KeyValuePair<string, string> kvPair in specialFolders) {
                // The keys are passed to Regex.Replace as patterns. They contain no regex
                // metacharacters, so they match literally, and the match is case-sensitive. The
                // special folders are replaced before the Windows variables, so the case-sensitive
                // keys take precedence over the case-insensitive %...% expansion.
                path = Regex.Replace(path, kvPair.Key, kvPair.Value);
            }

            path = Environment.ExpandEnvironmentVariables(path);
            return path;
        }

        #region Privates
        private static IDictionary<string, string> GetSpecialFolders() {
            // The "{...}" aliases map to the same folders as their %...% counterparts.
            return new Dictionary<string, string> {
                {"%AppData%", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)},
                {"%LocalAppData%", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)},
                {"%AllUsersProfile%", Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)},
                {"%ProgramFiles%", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)},
                // Aliases (Legacy - Exchange 14.4.0.x)
                {"{RoamingUser}", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)},
                {"{LocalUser}", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)},
                {"{AllUsers}", Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)},
                };
        }

        private static string SanitizePath(string path) {
            if (string.IsNullOrEmpty(path)) {
                return path;
            }

            // A drive root keeps exactly one trailing separator, for example "C:" becomes "C:\".
            // Any other path loses its trailing separators, for example "D:\data\\" becomes
            // "D:\data".
            path = IsLogicalDrive(path) ? EnsureTrailingDirectorySeparator(path) : StripTrailingDirectorySeparators(path);
            path = StripDuplicateDirectorySeparators(path);
            return path;
        }

        /// <summary>
        /// Geeft aan of het meegegeven pad een logische schijf representeert.
        /// </summary>
        /// <param name="path">Het te controleren pad.</param>
        /// <returns>Att <c>True</c> als het pad representeert een logische schijf / root folder, anders <c>False</c>.</returns>
        private static bool IsLogicalDrive(string path) {
            if (string.IsNullOrEmpty(path)) {
                return false;
            }

            // A separator is appended first so that "C:" is judged as the drive root and not as
            // the current directory on C:.
            path = EnsureTrailingDirectorySeparator(path);

            try {
                DirectoryInfo directoryInfo = new DirectoryInfo(path);
                // Invalid paths make the DirectoryInfo calls throw. Such paths simply count as not
                // being a drive root.
                return directoryInfo.FullName == directoryInfo.Root.FullName;
            }
            catch (Exception) {
                return false;
            }
        }

        /// <summary>
        /// Zorgt dat het meegegeven pad eindigt met een <see cref="Path.DirectorySeparatorChar" /> (Backslash).
        /// </summary>
        /// <param name="path">Het te controleren pad.</param>
        /// <returns>Het pad elindigend op een <see cref="Path.DirectorySeparatorChar" />.</returns>
        private static string EnsureTrailingDirectorySeparator(string path) {
            if (string.IsNullOrEmpty(path)) {
                return path;
            }

            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString())) {
                path = path + Path.DirectorySeparatorChar;
            }

            return path;
        }

        /// <summary>
        /// Zorgt ervoor dat het meegegeven pad niet eindigt met een <see cref="Path.DirectorySeparatorChar" /> (Backslash).
        /// </summary>
        /// <param name="path">Het te controleren pad.</param>
        /// <returns>Het pad niet eindigend met een <see cref="Path.DirectorySeparatorChar" />.</returns>
        private static string StripTrailingDirectorySeparators(string path) {
            if (string.IsNullOrEmpty(path)) {
                return path;
            }

            path = path.TrimEnd(Path.DirectorySeparatorChar);
            return path;
        }

        /// <summary>
        /// Zorgt ervoor dat het meegegeven pad geen dubbele <see cref="Path.DirectorySeparatorChar" /> (Backslash) bevat.
        /// </summary>
        /// <param name="path">Het te controleren pad.</param>
        /// <returns>Het pad zonder dubbele backslashes.</returns>
        private static string StripDuplicateDirectorySeparators(string path) {
            if (string.IsNullOrEmpty(path)) {
                return path;
            }

            string directorySeparator = string.Format("{0}{1}", Path.DirectorySeparatorChar, Path.DirectorySeparatorChar);
            // The search starts at index 1, so a leading "\\" at index 0, as in a UNC path, is
            // kept.
            int indexOfDirSep = path.IndexOf(directorySeparator, 1, StringComparison.Ordinal);
            while (indexOfDirSep != -1) {
                // Wijzigt \\ in \ (net nadat de eerste backslash)
                // Of \\\ of \\\\. Wanneer \\\ => \\\\, zal het ook wijzigen in \\.
                if ((indexOfDirSep + directorySeparator.Length) <= path.Length) {
                    path = path.Substring(0, indexOfDirSep) + Path.DirectorySeparatorChar + path.Substring(indexOfDirSep + directorySeparator.Length);
                }
                else {
                    path = path.Substring(0, indexOfDirSep);
                }

                indexOfDirSep = path.IndexOf(directorySeparator, 1, StringComparison.Ordinal);
            }

            return path;
        }
        #endregion
    }
}
