/*
 * Keeps a connector's settings in an in-memory dictionary, loaded once in the constructor from
 * ApplicatieParametersService.Get for the context's customer, employee and application. The
 * Parameters text is split into key-value pairs and Username, Password and AllUsers are added as
 * keys. Has, ValueOf, SetValueOf and Remove work only on that dictionary. Save deletes the stored
 * rows, rebuilds the Parameters text from every key except the three credential keys and writes it
 * back. Delete removes either the shared rows or the employee's own rows. Subclasses adjust the
 * data through ProcessLoadingSettings and ProcessSavingSettings, and handlers of Saving or
 * Deleting can cancel.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Configuration;
using System.Linq;
using System.Collections;
using System.ComponentModel;
using System.Globalization;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Changes AccountingConnectors.SettingsService to conform with the
    /// IPropertyAccessor interface from CommandLine.
    /// Moreover, the underling dictionary the values that are laoded
    /// (with exception of the values specified as 'excluded'), regardless of
    /// whether their keys were accessed. This ensures that setting that are
    /// not possible the edit via pm application - for instance, technical
    /// settings - are saved as well.
    /// </summary>
    public class SettingAccessor : ISettingAccessor, IPropertyAccessor
    {
        public SettingAccessor(IConnectorContext context)
        {
            Context = context ?? throw new ArgumentNullException(nameof(context));
            // LoadSettings calls the virtual ProcessLoadingSettings from this base constructor. An
            // override therefore runs before the derived constructor body has set any of its own
            // fields.
            LoadSettings();
        }

        protected virtual IConnectorContext Context { get; }

        protected virtual Dictionary<string, string> Settings { get; set; }

        protected virtual IFormatProvider FormatProvider { get; set; } = CultureInfo.InvariantCulture;

        private void LoadSettings()
        {
            ApplicatieParameters appParameters;
            ApplicatieParametersService.Get(Context.CustomerId, Context.EmployeeId, (PMConnectApplicatieID)Context.ApplicationId, out appParameters);
            // Entries are split on connFieldSep with empty entries dropped, and each is then split
            // on connValueSep. The first piece is the key and the second is the value, and extra
            // pieces are dropped. An entry without a value separator throws
            // IndexOutOfRangeException, and a repeated key throws ArgumentException. A null
            // Parameters gives an empty dictionary.
            Settings = (appParameters.Parameters ?? string.Empty).Split(
                    new[] { PmConnectHelperService.connFieldSep }, StringSplitOptions.RemoveEmptyEntries
                )
                .Select(p => p.Split(new[] { PmConnectHelperService.connValueSep }, StringSplitOptions.None))
                .ToDictionary(p => p[0], p => p[1]);

            // accounts
            if (!string.IsNullOrEmpty(appParameters.Username))
            {
                // Non-empty stored credentials override any key of the same name from the
                // Parameters text; empty ones leave such a key in place.
                Settings["Username"] = appParameters.Username;
            }

            if (!string.IsNullOrEmpty(appParameters.Password))
            {
                Settings["Password"] = appParameters.Password;
            }

            // Is AllUsers true or false
            Settings["AllUsers"] = appParameters.AllUsers.ToString();

            ProcessLoadingSettings(Settings);
        }

        protected virtual void ProcessLoadingSettings(Dictionary<string, string> settings)
        {
        }

        public bool Has(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }
            // True even when the stored value is empty, while ValueOf returns the default for such
            // a key.
            return Settings.Keys.Contains(key);
        }

        /// <summary>
        /// Converts the same way as ConnectorSettingAccessor.ValueOf, but reads from the
        /// dictionary: invariant culture, enums by name case-insensitively, and defaultValue for a
        /// missing or empty entry.
        /// </summary>
        public T ValueOf<T>(string key, T defaultValue = default)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            string value;
            if (!Settings.TryGetValue(key, out value) || string.IsNullOrEmpty(value))
            {
                return defaultValue;
            }

            T convertedValue;
            Type type = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            if (type.IsEnum)
            {
                convertedValue = (T) Enum.Parse(type, value, true);
            }
            else
            {
                convertedValue = (T) Convert.ChangeType(value, type, FormatProvider);
            }
            return convertedValue;
        }

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // Changes only the dictionary, and nothing is stored until Save runs. A null value
            // throws NullReferenceException.
            Settings[key] = value is IConvertible convertible ? (string) convertible.ToType(typeof (string), FormatProvider) : value.ToString();
            return this;
        }

        public IPropertyAccessor Remove(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // Removing a key that is not present does nothing.
            Settings.Remove(key);
            return this;
        }

        public void Save()
        {
            var args = new CancelEventArgs();
            OnSaving(args);
            if (args.Cancel)
            {
                return;
            }

            // AllUsers comes from the dictionary, so a value set with SetValueOf before Save
            // decides where the rows go.
            bool allUsers = ValueOf("AllUsers", false);

            if (allUsers)
            {
                ApplicatieParametersService.RemoveAllUsersConnectorSettings(Context.CustomerId, (PMConnectApplicatieID)Context.ApplicationId);
            }

            // The employee's own rows are always deleted. With AllUsers true, the deletion above
            // has also cleared the shared set, so Save writes fresh rows.
            ApplicatieParametersService.RemoveUserConnectorSettings(Context.CustomerId, (PMConnectApplicatieID)Context.ApplicationId, Context.EmployeeId);

            ApplicatieParameters appParameters;
            // Get runs after the deletions and only provides the object whose AllUsers and
            // Parameters are overwritten next.
            ApplicatieParametersService.Get(Context.CustomerId, Context.EmployeeId, (PMConnectApplicatieID)Context.ApplicationId, out appParameters);
            appParameters.AllUsers = allUsers;

            // exlcude the Username, Password and AllUsers properties - those are stored in separate fields in the database
            var excluded = new[]{ "Username", "Password", "AllUsers" };
            // The comparison ignores case, so a key such as "username" is excluded too.
            // ProcessSavingSettings gets this copy, so its changes affect what is saved but not
            // Settings.
            var settings = Settings
                .Where(s => !excluded.Any(e => e.Equals(s.Key, StringComparison.InvariantCultureIgnoreCase)))
                .ToDictionary(s => s.Key, s => s.Value);
            
            ProcessSavingSettings(settings);

            // Each pair becomes key, connValueSep, value, joined with connFieldSep, so a value
            // that contains either separator would split differently on the next load.
            appParameters.Parameters =  string.Join(PmConnectHelperService.connFieldSep, settings.Select(s => $"{s.Key}{PmConnectHelperService.connValueSep}{s.Value}"));

            // Missing credentials are saved as empty strings; ApplicatieParametersService.Save
            // encrypts the empty password.
            string username = ValueOf("Username", string.Empty);
            string password = ValueOf("Password", string.Empty);

            ApplicatieParametersService.Save(appParameters, username, password, allUsers, Context.CustomerId, (PMConnectApplicatieID)Context.ApplicationId, Context.EmployeeId);

            // Raised only when Save above returns without throwing.
            OnSaved();
        }

        protected virtual void ProcessSavingSettings(IDictionary<string, string> settings)
        {
        }

        public event CancelEventHandler Saving;
        protected virtual void OnSaving(CancelEventArgs eventArgs)
        {
            // A handler that sets Cancel stops Save before anything is deleted, and Saved is not
            // raised.
            Saving?.Invoke(this, eventArgs);
        }

        public event EventHandler Saved;
        protected virtual void OnSaved()
        {
            Saved?.Invoke(this, EventArgs.Empty);
        }

        public void Delete()
        {
            var e = new CancelEventArgs();
            OnDeleting(e);
            if (e.Cancel)
            {
                return;
            }

            // Deletes either the shared set or the employee's set, not both, depending on the
            // current AllUsers value. The in-memory dictionary is left unchanged.
            if (ValueOf("AllUsers", false))
            {
                ApplicatieParametersService.RemoveAllUsersConnectorSettings(Context.CustomerId, (PMConnectApplicatieID)Context.ApplicationId);
            }
            else
            {
                ApplicatieParametersService.RemoveUserConnectorSettings(Context.CustomerId, (PMConnectApplicatieID)Context.ApplicationId, Context.EmployeeId);
            }

            OnDeleted();
        }

        public event CancelEventHandler Deleting;
        protected virtual void OnDeleting(CancelEventArgs eventArgs)
        {
            Deleting?.Invoke(this, eventArgs);
        }

        public event EventHandler Deleted;
        protected virtual void OnDeleted()
        {
            Deleted?.Invoke(this, EventArgs.Empty);
        }
    }
}
