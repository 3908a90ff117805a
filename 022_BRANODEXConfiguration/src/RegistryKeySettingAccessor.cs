using System;
using System.Globalization;
using System.Linq;
using System.Security;
using Microsoft.Win32;

namespace BRANODEX.Configuration
{
    /// <summary>
    /// Access to the values of one registry key, converted the same way as the Xml configuration.
    /// </summary>
    internal sealed class RegistryKeySettingAccessor : ISettingAccessor
    {
        private readonly RegistryKey _registryKey;

        // Constructor; the key stays open for the life of the accessor
        public RegistryKeySettingAccessor(RegistryKey registryKey, bool isReadOnly)
        {
            _registryKey = registryKey ?? throw new ArgumentNullException("registryKey");
            IsReadOnly = isReadOnly;
        }

        // Constructors; null when the key does not exist or may not be opened
        public static ISettingAccessor GetLocalMachineInstance(string name) => GetInstance(Registry.LocalMachine, name, false);
        public static ISettingAccessor GetLocalMachineReadOnlyInstance(string name) => GetInstance(Registry.LocalMachine, name, true);
        public static ISettingAccessor GetCurrentUserInstance(string name) => GetInstance(Registry.CurrentUser, name, false);
        public static ISettingAccessor GetCurrentUserReadOnlyInstance(string name) => GetInstance(Registry.CurrentUser, name, true);

        private static ISettingAccessor GetInstance(RegistryKey baseKey, string name, bool isReadOnly)
        {
            if (string.IsNullOrEmpty(name))
            {
                throw new ArgumentNullException("name");
            }
            try
            {
                RegistryKey registryKey = baseKey.OpenSubKey(name, !isReadOnly);
                return registryKey == null ? null : new RegistryKeySettingAccessor(registryKey, isReadOnly);
            }
            catch (Exception e) when (e is SecurityException || e is UnauthorizedAccessException)
            {
                return null;
            }
        }

        public bool IsReadOnly { get; }

        public bool Has(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            return _registryKey.GetValueNames().Contains(key);
        }

        public T ValueOf<T>(string key, T defaultValue = default(T))
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            object storedValue = _registryKey.GetValue(key);
            if (storedValue == null || string.IsNullOrWhiteSpace(storedValue.ToString()))
            {
                return defaultValue;
            }
            Type type = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            if (type.IsEnum)
            {
                return (T)Enum.Parse(type, storedValue.ToString(), true);
            }
            return (T)Convert.ChangeType(storedValue, type, CultureInfo.InvariantCulture);
        }

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            if (IsReadOnly)
            {
                throw new UnauthorizedAccessException("Registry Key is Read-Only: " + _registryKey.Name);
            }
            // Writing null removes the value, as in the Xml configuration.
            if (value == null)
            {
                return Remove(key);
            }
            _registryKey.SetValue(key, value is IConvertible
                ? (string)Convert.ChangeType(value, typeof(string), CultureInfo.InvariantCulture)
                : value.ToString());
            return this;
        }

        public IPropertyAccessor Remove(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            if (IsReadOnly)
            {
                throw new UnauthorizedAccessException("Registry Key is Read-Only: " + _registryKey.Name);
            }
            _registryKey.DeleteValue(key, false);
            return this;
        }
    }
}
