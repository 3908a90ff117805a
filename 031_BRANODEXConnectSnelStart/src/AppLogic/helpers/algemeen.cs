/*
 * Static helpers for file checks, session ids and the configured data directory, plus a round trip
 * between a clsGWayLoginSettings object and a flat string. The string form is a run of
 * "name||value" pairs joined by "|-|". The password field goes through EncryptionService on
 * writing and back through it on reading, so both directions must use the same EncryptionService
 * setup.
 */
using System;
using System.IO;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;
using SnelStartGatewayNET;

namespace BRANODEX.Connect.SnelStart.AppLogic.helpers
{
    public class algemeen
    {
        private static readonly string fieldSep = "|-|";
        private static readonly string valueSep = "||";

        /// <summary>
        /// Any exception from File.Exists, such as a bad path, is turned into false rather than
        /// passed on.
        /// </summary>
        public static bool CheckFileExists(string file)
        {
            try
            {
                return File.Exists(file);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// File.Delete does not throw for a file that is not there, so a missing file still gives
        /// true. Only the three caught exception types give false, and any other exception reaches
        /// the caller.
        /// </summary>
        public static bool removeFile(string fullFileName)
        {
            try
            {
                File.Delete(fullFileName);
            }
            catch (FileNotFoundException)
            {
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                return false;
            }
            catch (IOException)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Each call returns a fresh random GUID in its 36-character hyphenated form.
        /// </summary>
        public static string getSessieId()
        {
            return Guid.NewGuid().ToString();
        }

        /// <summary>
        /// Reads the configured path on every call, so a change to ConfigService.Current is picked
        /// up.
        /// </summary>
        public static string getDataDir()
        {
            return ConfigService.Current.DataPath;
        }

        /// <summary>
        /// The text starts and ends with fieldSep, which leaves empty pieces when split. The reader
        /// discards these. A field value that itself contains "||" or "|-|" would split apart when
        /// read back.
        /// </summary>
        public static string clsGWayLoginSettingsToString(clsGWayLoginSettings loginSettings)
        {
            return "" +
                   fieldSep +
                   "OnlineAdministrationIdSet" + valueSep + loginSettings.OnlineAdministrationIdSet +
                   fieldSep +
                   "OnlineAdministrationNameGet" + valueSep + loginSettings.OnlineAdministrationNameGet +
                   fieldSep +
                   "prpGWayDbAdministratieNaamSet" + valueSep + loginSettings.prpGWayDbAdministratieNaamSet +
                   fieldSep +
                   "prpGWayDbJetFolderSet" + valueSep + loginSettings.prpGWayDbJetFolderSet +
                   fieldSep +
                   "prpGWayDbSqlConnectTypeWindowsSet" + valueSep + loginSettings.prpGWayDbSqlConnectTypeWindowsSet +
                   fieldSep +
                   "prpGWayDbSqlPasswordSet" + valueSep + EncryptionService.EncryptText(loginSettings.prpGWayDbSqlPasswordSet) +
                   fieldSep +
                   "prpGWayDbSqlServerNameSet" + valueSep + loginSettings.prpGWayDbSqlServerNameSet +
                   fieldSep +
                   "prpGWayDbSqlUserNameSet" + valueSep + loginSettings.prpGWayDbSqlUserNameSet +
                   fieldSep +
                   "prpGWayDbTypeJetSet" + valueSep + loginSettings.prpGWayDbTypeJetSet +
                   fieldSep +
                   "AllUsers" + valueSep + loginSettings.AllUsers +
                   fieldSep;
        }

        /// <summary>
        /// Names that match no public property are skipped. Settings fields missing from the text
        /// keep the defaults of a new clsGWayLoginSettings.
        /// </summary>
        public static clsGWayLoginSettings clsGWayLoginSettingsFromString(string stringArray)
        {
            var lsReturn = new clsGWayLoginSettings();
            foreach (var element in stringArray.Split(new[] { fieldSep }, StringSplitOptions.RemoveEmptyEntries))
            {
                // With empty entries removed, an empty value such as "AllUsers||" gives a
                // one-element array. Reading nameValue[1] then throws, and the catch below sets
                // the property to null.
                var nameValue = element.Split(new[] { valueSep }, StringSplitOptions.RemoveEmptyEntries);
                var propInfo = typeof(clsGWayLoginSettings)
                    .GetProperty(nameValue[0]);

                if (propInfo != null)
                {
                    // For a nullable property, the conversion targets the inner type, so "True"
                    // becomes a bool before it is stored.
                    var type = Nullable.GetUnderlyingType(propInfo.PropertyType) ?? propInfo.PropertyType;
                    object value;
                    try
                    {
                        // Only the password was encrypted by clsGWayLoginSettingsToString, so only
                        // it is decrypted before conversion.
                        if (propInfo.Name != "prpGWayDbSqlPasswordSet")
                        {
                            value = nameValue[1] == null ? null : Convert.ChangeType(nameValue[1], type);
                        }
                        else
                        {
                            value = nameValue[1] == null ? null : Convert.ChangeType(EncryptionService.DecryptText(nameValue[1]), type);
                        }
                    }
                    catch (IndexOutOfRangeException)
                    {
                        value = null;
                    }
                    propInfo.SetValue(lsReturn, value, null);
                }
            }
            return lsReturn;
        }
    }
}
