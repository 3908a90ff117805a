using System;
using BRANODEX.Configuration;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// Typed access to the DigiRecord user settings: the licensee number (the key ApiAccess reads) and the on/off switch.
    /// </summary>
    public static class SettingAccessorExtensions
    {
        private const string LicenseeNumberKey = "BRANODEX.Online.DigiRecord.LicenseeNumber";
        private const string EnabledKey = "BRANODEX.Online.DigiRecord.Enabled";

        public static bool HasDigiRecordLicenseeNumber(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.Has(LicenseeNumberKey);
        }

        public static string GetDigiRecordLicenseeNumber(this ISettingAccessor settingAccessor, string defaultValue = null)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf(LicenseeNumberKey, defaultValue);
        }

        public static IPropertyAccessor SetDigiRecordLicenseeNumber(this ISettingAccessor settingAccessor, string value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf(LicenseeNumberKey, value);
        }

        public static IPropertyAccessor RemoveDigiRecordLicenseeNumber(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.Remove(LicenseeNumberKey);
        }

        public static bool IsDigiRecordEnabled(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf(EnabledKey, false);
        }

        public static IPropertyAccessor SetDigiRecordEnabled(this ISettingAccessor settingAccessor, bool value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf(EnabledKey, value);
        }

        public static IPropertyAccessor EnableDigiRecord(this ISettingAccessor settingAccessor)
        {
            return SetDigiRecordEnabled(settingAccessor, true);
        }

        public static IPropertyAccessor DisableDigiRecord(this ISettingAccessor settingAccessor)
        {
            return SetDigiRecordEnabled(settingAccessor, false);
        }
    }
}
