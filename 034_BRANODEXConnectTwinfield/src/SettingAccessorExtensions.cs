using System;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// Typed access to the connector's stored settings: the company (office) code and the balance regime.
    /// </summary>
    public static class SettingAccessorExtensions
    {
        public static bool HasCompanyCode(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.Has("CompanyCode");
        }

        public static string GetCompanyCode(this ISettingAccessor settingAccessor, string defaultValue = null)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf("CompanyCode", defaultValue);
        }

        public static IPropertyAccessor SetCompanyCode(this ISettingAccessor settingAccessor, string value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf("CompanyCode", value);
        }

        public static bool HasRegime(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.Has("Regime");
        }

        public static Regime GetRegime(this ISettingAccessor settingAccessor, Regime defaultValue = Regime.Generic)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf("Regime", defaultValue);
        }

        public static IPropertyAccessor SetRegime(this ISettingAccessor settingAccessor, Regime value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf("Regime", value.ToString());
        }

        public static bool GetAllUsers(this ISettingAccessor settingAccessor, bool defaultValue = default)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf("AllUsers", defaultValue);
        }

        public static IPropertyAccessor SetAllUsers(this ISettingAccessor settingAccessor, bool value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf("AllUsers", value);
        }
    }
}
