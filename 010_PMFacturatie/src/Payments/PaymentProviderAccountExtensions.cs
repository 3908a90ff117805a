using System;
using System.Globalization;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.Resources;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Holds <see cref="PaymentProviderAccount"/> specific extensions.
    /// </summary>
    internal static class PaymentProviderAccountExtensions
    {
        /// <summary>
        /// Checks if the payment provider has a setting with the specified key.
        /// </summary>
        /// <param name="account">The related payment provider account.</param>
        /// <param name="key">The key of the setting.</param>
        /// <returns>
        /// True if the payment provider has a setting with the specified key, false otherwise.
        /// </returns>
        public static bool Has(this PaymentProviderAccount account, string key)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(key)), nameof(key));
            }

            // Keys match case-insensitively, so "ApiKey" and "apikey" refer to the same setting.
            return account.Settings.Any(setting => string.Equals(setting.Name, key, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Gets the value of a payment provider setting.
        /// </summary>
        /// <typeparam name="TValue">The data type of the setting's value.</typeparam>
        /// <param name="account">The related payment provider account.</param>
        /// <param name="key">The key of the payment provider setting.</param>
        /// <param name="defaultValue">
        /// The default value to be used in case the payment provider setting doesn't exists.
        /// </param>
        /// <returns>The value at the specified key, or by default if not existing.</returns>
        /// <exception cref="InvalidCastException">
        /// Thrown when the <typeparamref name="TValue"/> doesn't match the settings value type.
        /// </exception>
        public static TValue ValueOf<TValue>(this PaymentProviderAccount account, string key, TValue defaultValue = default)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(key)), nameof(key));
            }

            // Reads Settings in memory, so the collection must already be loaded. When several
            // settings match ignoring case, the first one wins.
            var setting = account.Settings.FirstOrDefault(instance => string.Equals(instance.Name, key, StringComparison.OrdinalIgnoreCase));
            if (setting == null)
            {
                return defaultValue;
            }

            TValue value;
            // Converts to the underlying type of a Nullable<T>, because ChangeType rejects
            // Nullable targets. The result is boxed and then cast back to TValue.
            var targetType = Nullable.GetUnderlyingType(typeof(TValue)) ?? typeof(TValue);
            // Enums are parsed by name ignoring case, because Convert.ChangeType cannot produce an
            // enum. An unknown name throws ArgumentException.
            if (targetType.IsEnum)
            {
                value = (TValue)Enum.Parse(targetType, setting.Value, true);
            }
            else
            {
                // Invariant culture mirrors SetValueOf, so "1.5" reads the same on every machine's
                // regional settings.
                value = (TValue)Convert.ChangeType(setting.Value, targetType, CultureInfo.InvariantCulture);
            }

            return value;
        }

        /// <summary>
        /// Sets the value of a payment provider setting. In case a setting with the specified key doesn't
        /// exists yet it will be created.
        /// </summary>
        /// <typeparam name="TValue">The data type of the settings value.</typeparam>
        /// <param name="account">The related payment provider account.</param>
        /// <param name="key">The key of the setting.</param>
        /// <param name="value">The value to be set for the setting.</param>
        /// <param name="dbContext">The payment provider account's database context.</param>
        /// <returns>The payment provider account instance.</returns>
        /// <exception cref="InvalidCastException">
        /// Thrown when the <typeparamref name="TValue"/> doesn't match the settings value type.
        /// </exception>
        public static PaymentProviderAccount SetValueOf<TValue>(
            this PaymentProviderAccount account,
            string key,
            TValue value,
            Entities dbContext)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(key)), nameof(key));
            }

            if (dbContext == null)
            {
                throw new ArgumentNullException(nameof(dbContext));
            }

            // A null value deletes the setting instead of storing an empty one, so a later ValueOf
            // returns its default.
            if (value == null)
            {
                return Remove(account, key, dbContext);
            }

            var setting = account.Settings.FirstOrDefault(instance => string.Equals(instance.Name, key, StringComparison.OrdinalIgnoreCase));
            if (setting == null)
            {
                // The new setting is linked to the account and added to the context. It is
                // persisted only when the caller saves.
                setting = new PaymentProviderAccountSetting { PaymentProviderAccount = account, Name = key, CreatedAt = DateTime.Now };
                dbContext.PaymentProviderAccountSettings.Add(setting);
            }

            // IConvertible values are written with the invariant culture, so ValueOf can parse
            // them back. Other types fall back to ToString.
            setting.Value = value is IConvertible ? (string)Convert.ChangeType(value, typeof(string), CultureInfo.InvariantCulture) : value.ToString();
            setting.LastModifiedAt = DateTime.Now;

            return account;
        }

        /// <summary>
        /// Removes a payment provider setting from the account.
        /// </summary>
        /// <param name="account">The related payment provider account.</param>
        /// <param name="key">The key of the setting to search for.</param>
        /// <param name="dbContext">The payment provider account's database context.</param>
        /// <returns>The payment provider account instance.</returns>
        public static PaymentProviderAccount Remove(this PaymentProviderAccount account, string key, Entities dbContext)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(key)), nameof(key));
            }

            if (dbContext == null)
            {
                throw new ArgumentNullException(nameof(dbContext));
            }

            // Removes only the first case-insensitive match. When no setting matches, the account
            // is returned unchanged.
            var setting = account.Settings.FirstOrDefault(instance => string.Equals(instance.Name, key, StringComparison.OrdinalIgnoreCase));
            if (setting != null)
            {
                dbContext.PaymentProviderAccountSettings.Remove(setting);
            }

            return account;
        }
    }
}
