/*
 * Keeps the Multivers client id and client secret encrypted on a property accessor. The setters
 * encrypt the text with EncryptionService and store the ciphertext as a plain string. The getters
 * read that string back, decrypt it and convert it to the requested type. The Has checks only test
 * whether the key is present; they do not decrypt or validate what is stored.
 */
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;
using System;
using System.Globalization;


namespace BRANODEX.Connect.Multivers
{
    internal static class ConnectorSettingsAccessorExtensions
    {
        public static bool HasClientId(this IPropertyAccessor settingAccessor)
        {
            // Only tests that the key exists; a stored value that cannot be decrypted still counts
            // as present.
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            return settingAccessor.Has("ClientId");
        }

        public static String GetClientId(this IPropertyAccessor settingsAccessor)
        {
            if (settingsAccessor == null) throw new ArgumentNullException(nameof(settingsAccessor));

            // When the key is missing or empty this returns null, the default for String, without
            // calling the decryption service.
            return settingsAccessor.DecryptedValueOf<String>("ClientId");
        }

        public static IPropertyAccessor SetClientId(this IPropertyAccessor settingsAccessor, String value)
        {
            if (settingsAccessor == null) throw new ArgumentNullException(nameof(settingsAccessor));
            // Null and empty values are rejected, so this setter cannot clear a stored client id.
            if (String.IsNullOrEmpty(value)) throw new ArgumentNullException(nameof(value));

            // What is stored is ciphertext, so reading the raw key with ValueOf gives encrypted
            // text, not the id.
            settingsAccessor.SetEncryptedValueOf<String>("ClientId", value);
            return settingsAccessor;
        }

        public static bool HasClientSecret(this IPropertyAccessor settingAccessor)
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));

            return settingAccessor.Has("ClientSecret");
        }

        public static String GetClientSecret(this IPropertyAccessor settingsAccessor)
        {
            if (settingsAccessor == null) throw new ArgumentNullException(nameof(settingsAccessor));

            return settingsAccessor.DecryptedValueOf<String>("ClientSecret");
        }

        public static IPropertyAccessor SetClientSecret(this IPropertyAccessor settingsAccessor, String value)
        {
            if (settingsAccessor == null) throw new ArgumentNullException(nameof(settingsAccessor));
            // Same rule as SetClientId: an empty secret cannot be stored through this method.
            if (String.IsNullOrEmpty(value)) throw new ArgumentNullException(nameof(value));

            settingsAccessor.SetEncryptedValueOf<String>("ClientSecret", value);
            return settingsAccessor;
        }

        /// <summary>
        /// Reads the raw string, returns defaultValue when it is null or empty, and otherwise
        /// decrypts it and converts the result. Enums are parsed case-insensitively and other types
        /// go through Convert.ChangeType with the invariant culture. For example, with T as Int32,
        /// a stored value that decrypts to "42" returns 42.
        /// </summary>
        private static T DecryptedValueOf<T>(this IPropertyAccessor settingAccessor, String key, T defaultValue = default)
            where T : IConvertible
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            if (String.IsNullOrEmpty(key)) throw new ArgumentNullException(nameof(key));

            var value = settingAccessor.ValueOf<String>(key);
            // A missing key ends here, so an unset setting never reaches the decryption service.
            if (String.IsNullOrEmpty(value)) return defaultValue;

            var decryptedValue = EncryptionService.DecryptString(value);
            T result;
            if (typeof(T).IsEnum)
            {
                result = (T)Enum.Parse(typeof(T), decryptedValue, true);
            }
            else
            {
                var underlyingType = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
                result = (T)Convert.ChangeType(decryptedValue, underlyingType, CultureInfo.InvariantCulture);
            }

            return result;
        }

        /// <summary>
        /// Counterpart of DecryptedValueOf: turns the value into text, encrypts it and stores the
        /// ciphertext under the key.
        /// </summary>
        private static void SetEncryptedValueOf<T>(this IPropertyAccessor settingAccessor, String key, T value)
            where T : IConvertible
        {
            if (settingAccessor == null) throw new ArgumentNullException(nameof(settingAccessor));
            if (String.IsNullOrEmpty(key)) throw new ArgumentNullException(nameof(key));

            var encryptedValue = EncryptionService.EncryptString(value.ToString());
            settingAccessor.SetValueOf<String>(key, encryptedValue);
        }
    }
}
