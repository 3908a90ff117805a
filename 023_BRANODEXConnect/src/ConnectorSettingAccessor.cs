/*
 * Reads and writes connector settings one at a time as separate instellingen through
 * InstellingenService. Each key is stored under Prefix plus "-" plus the key. Nothing is cached,
 * so every call goes to the service. Values are converted to and from text with the invariant
 * culture.
 */
using System;
using System.Globalization;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Services;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Overrides the IPropertyAccessor from CommandLine to read settings from PMConnect.
    /// </summary>
    public class ConnectorSettingAccessor : IPropertyAccessor
    {
        /// <summary>
        /// An empty connectorName or environment is rejected with ArgumentNullException, just like
        /// null.
        /// </summary>
        public ConnectorSettingAccessor(IConnectorContext context, string connectorName, string environment = "Production")
        {
            Context = context ?? throw new ArgumentNullException(nameof(context));

            if (string.IsNullOrEmpty(connectorName))
            {
                throw new ArgumentNullException(nameof(connectorName));
            }
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }
            // The key prefix is "TordeLix-" plus the connector name, and the environment is
            // appended only when it is not "production" in any casing. For example, connector
            // "Foo" in "Test" gives "TordeLix-Foo-Test".
            Prefix = CreatePrefix(connectorName, environment);
        }

        protected IConnectorContext Context { get; }

        protected string Prefix { get; }

        protected virtual IFormatProvider FormatProvider { get; set; } = CultureInfo.InvariantCulture;

        /// <summary>
        /// A stored empty string counts as absent, the same as a missing setting.
        /// </summary>
        public bool Has(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }
            string value = InstellingenService.Current.GetInstelling(Prefix + "-" + key);
            return value != null && value != string.Empty;
        }

        /// <summary>
        /// A missing or empty value returns defaultValue. Nullable types are unwrapped, so int?
        /// parses like int. Enums parse case-insensitively by name or number. Other types go
        /// through Convert.ChangeType with the invariant culture, so "1.5" becomes decimal 1.5 on
        /// any machine culture. Unparsable text throws rather than falling back to the default.
        /// </summary>
        public T ValueOf<T>(string key, T defaultValue = default)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            string sValue = InstellingenService.Current.GetInstelling(Prefix + "-" + key);
            if (string.IsNullOrEmpty(sValue))
            {
                return defaultValue;
            }

            T convertedValue;
            Type type = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            if (type.IsEnum)
            {
                convertedValue = (T) Enum.Parse(type, sValue, true);
            }
            else
            {
                convertedValue = (T) Convert.ChangeType(sValue, type, FormatProvider);
            }
            return convertedValue;

        }

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // IConvertible values are formatted with the invariant culture and other values use
            // ToString. A null value is not IConvertible, so ToString on it throws
            // NullReferenceException. The stored description carries the local time of the change.
            string sValue = value is IConvertible convertible ? (string) convertible.ToType(typeof(string), FormatProvider) : value.ToString();
            InstellingenService.Current.SetInstelling(Prefix + "-" + key, sValue, $@"Updated {DateTime.Now:yyyy-MM-dd HH:mm:ss}");
            // Returns this so calls can be chained.
            return this;
        }

        public IPropertyAccessor Remove(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            InstellingenService.Current.VerwijderInstelling(Prefix + "-" + key);
            return this;
        }

        private static string CreatePrefix(string connectorName, string environment)
        {
            string prefix = "TordeLix-" + connectorName;
            // Only the comparison is case-insensitive: the environment is appended in the caller's
            // casing, so "TEST" gives a "-TEST" suffix.
            if (environment.ToLowerInvariant() != "production")
            {
                prefix += "-" + environment;
            }
            return prefix;
        }
    }
}
