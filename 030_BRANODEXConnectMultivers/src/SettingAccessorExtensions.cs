/*
 * Typed read and write helpers for two connector settings, AdministrationId and AllUsers. Unlike
 * the client credentials, these values are stored without encryption. The setters return the
 * accessor that SetValueOf gives back.
 */
using BRANODEX.Configuration;
using System;

namespace BRANODEX.Connect.Multivers
{
    public static class SettingAccessorExtensions
    {
        public static bool HasAdministrationId(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            // MultiversConnector calls this before reading the administration and throws
            // NotConfiguredException when it is false.
            return settingAccessor.Has("AdministrationId");
        }

        public static String GetAdministration(this ISettingAccessor settingAccessor, String defaultValue = null)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            // The caller's default is passed through to ValueOf for a missing key.
            return settingAccessor.ValueOf<String>("AdministrationId", defaultValue);
        }

        public static IPropertyAccessor SetAdministration(this ISettingAccessor settingAccessor, String value)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            // Unlike SetClientId, there is no empty check, so null or empty values are passed on
            // to SetValueOf.
            return settingAccessor.SetValueOf<String>("AdministrationId", value);
        }

        public static Boolean GetAllUsers(this ISettingAccessor settingAccessor, Boolean defaultValue = false)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            // False unless a default or a stored value says otherwise.
            return settingAccessor.ValueOf<Boolean>("AllUsers", defaultValue);
        }

        public static IPropertyAccessor SetAllUsers(this ISettingAccessor settingAccessor, Boolean value)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            return settingAccessor.SetValueOf<Boolean>("AllUsers", value);
        }
    }
}
