/*
 * Reads Mollie settings by fixed key names. Each method throws on a null accessor and otherwise
 * returns the stored value or its default.
 */
using BRANODEX.Configuration;

using System;

namespace BRANODEX.PaymentProviders.Mollie
{
    internal static class SettingAccessorExtensions
    {
        public static bool IsTestMode(this ISettingAccessor settings)
        {
            if (settings == null)
                throw new ArgumentNullException(nameof(settings));

            // An absent setting means live mode, so the manager chooses GetApiKey over
            // GetTestApiKey.
            return settings.ValueOf<bool>("TestMode", false);
        }

        public static string GetProfileId(this ISettingAccessor settings)
        {
            if (settings == null)
                throw new ArgumentNullException(nameof(settings));

            return settings.ValueOf<string>("ProfileId", null);
        }

        public static string GetApiKey(this ISettingAccessor settings)
        {
            if (settings == null)
                throw new ArgumentNullException(nameof(settings));

            // Returns null when the key is unset, so callers get null rather than an exception.
            return settings.ValueOf<string>("ApiKey", null);
        }

        public static string GetTestApiKey(this ISettingAccessor settings)
        {
            if (settings == null)
                throw new ArgumentNullException(nameof(settings));

            return settings.ValueOf<string>("TestApiKey", null);
        }
    }
}
