/*
 * Typed accessors for the connector's two stored settings on any ISettingAccessor:
 * "Administration", an int id, and "AllUsers", a bool. Each method rejects a null accessor and
 * forwards to Has, ValueOf or SetValueOf with the fixed key, so callers never spell the keys
 * themselves.
 */
using System;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.Asperion
{
    public static class SettingAccessorExtensions
    {
        public static bool HasAdministration(this ISettingAccessor settingAccessor)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.Has("Administration");
        }

        /// <summary>
        /// Returns 0 when nothing is stored, which cannot be told apart from a stored id of 0.
        /// Callers therefore check HasAdministration first, as the connector and CreateApiClient
        /// do.
        /// </summary>
        public static int GetAdministration(this ISettingAccessor settingAccessor, int defaultValue = 0)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.ValueOf("Administration", defaultValue);
        }

        public static IPropertyAccessor SetAdministration(this ISettingAccessor settingAccessor, int value)
        {
            if (settingAccessor == null)
            {
                throw new ArgumentNullException(nameof(settingAccessor));
            }

            return settingAccessor.SetValueOf("Administration", value);
        }

        /// <summary>
        /// Returns false when the setting is not stored, unless another default is passed.
        /// </summary>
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
