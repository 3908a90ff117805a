using System;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// Typed access to the connector's stored settings: the environment code and whether they hold for all users.
    /// </summary>
    public static class SettingAccessorExtensions
    {
        public static bool HasEnvironmentCode(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            return settingAccessor.Has("EnvironmentCode");
        }

        public static string GetEnvironmentCode(this ISettingAccessor settingAccessor, string defaultValue = null)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            return settingAccessor.ValueOf("EnvironmentCode", defaultValue);
        }

        public static IPropertyAccessor SetEnvironmentCode(this ISettingAccessor settingAccessor, string value)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            return settingAccessor.SetValueOf("EnvironmentCode", value);
        }

        public static bool GetAllUsers(this ISettingAccessor settingAccessor, bool defaultValue = false)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            return settingAccessor.ValueOf("AllUsers", defaultValue);
        }

        public static IPropertyAccessor SetAllUsers(this ISettingAccessor settingAccessor, bool value)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            return settingAccessor.SetValueOf("AllUsers", value);
        }
    }
}
