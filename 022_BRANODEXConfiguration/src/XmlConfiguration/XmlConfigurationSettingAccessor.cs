/*
 * Reads and writes key/value settings kept in an XML file of the ConfigurationModel shape, caching
 * them in a dictionary. GetInstance checks the path and builds a FileSystemWatcher on that one
 * file. The constructor loads the file, then subscribes to write notifications, which only mark
 * the cache dirty. Each public read or write takes the shared lock and reloads first if the cache
 * is dirty, so outside edits are picked up on the next call. Each change rewrites the whole file,
 * and Load and Save both retry on IOException with a growing pause.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Serialization;

namespace BRANODEX.Configuration.XmlConfiguration
{
    /// <summary>
    /// Access to XmlSerialized Configuration
    /// </summary>
    internal sealed class XmlConfigurationSettingAccessor : ISettingAccessor
    {
        // Private Fields
        private readonly string _path;
        /// <summary>
        /// Watches the file's directory, filtered to its name, for last-write changes.
        /// </summary>
        private readonly FileSystemWatcher _fileSystemWatcher;
        /// <summary>
        /// Replaced on each Load. A file with a repeated key makes ToDictionary throw, so such a
        /// file cannot be loaded.
        /// </summary>
        private IDictionary<string, string> _settings;
        /// <summary>
        /// Set by the watcher's handler and cleared by Load; it is read and written under _lock.
        /// </summary>
        private bool _isDirty;

        // Constructor (private)
        private XmlConfigurationSettingAccessor(string path, FileSystemWatcher fileSystemWatcher)
        {
            _path = path;
            // Loading before subscribing fills _settings and IsReadOnly before any change notice
            // can arrive.
            Load();
            _fileSystemWatcher = fileSystemWatcher;
            _fileSystemWatcher.Changed += FileSystemWatcher_Changed;
            // From here on, writes made by Save itself can also raise Changed and cause one extra
            // reload on a later call.
            _fileSystemWatcher.EnableRaisingEvents = true;
        }

        // Constructor
        public static ISettingAccessor GetInstance(string path)
        {
            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentNullException("path");
            }
            // The file must already exist; CreateNew writes an empty one that passes this check.
            if (!File.Exists(path))
            {
                throw new FileNotFoundException("Configuration File Not Found", path);
            }
            // LastWrite alone means renames or attribute-only changes do not mark the cache dirty.
            var watcher = new FileSystemWatcher
            {
                Path = Path.GetDirectoryName(path),
                Filter = Path.GetFileName(path),
                NotifyFilter = NotifyFilters.LastWrite
            };
            return new XmlConfigurationSettingAccessor(path, watcher);
        }

        // Constructor extension
        public static void CreateNew(string path)
        {
            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentNullException("path");
            }
            // FileMode.Create truncates an existing file, so calling this on a file that holds
            // settings empties it.
            using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None))
            {
                // An empty list writes an empty appSettings element, so a later Load yields an
                // empty dictionary.
                var xmlObject = new ConfigurationModel { ApplicationSettings = new List<ApplicationSettingModel>() };
                // CheckCharacters false lets the writer emit characters that XML does not allow
                // instead of throwing.
                var writerSettings = new XmlWriterSettings
                {
                    Encoding = Encoding.UTF8,
                    Indent = true,
                    IndentChars = "\t",
                    CloseOutput = true,
                    CheckCharacters = false
                };
                using (XmlWriter writer = XmlWriter.Create(stream, writerSettings))
                {
                    var serializer = new XmlSerializer(xmlObject.GetType());
                    var ns = new XmlSerializerNamespaces();
                    // Registering the empty prefix stops the serializer from adding its default
                    // xsi and xsd declarations to the root.
                    ns.Add("", "");
                    serializer.Serialize(writer, xmlObject, ns);
                }
            }
        }

        // Read-Only property
        public bool IsReadOnly { get; private set; }

        // Functionality
        public bool Has(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            lock (_lock)
            {
                if (_isDirty)
                {
                    Load();
                }
                // Matching is case-sensitive, since ToDictionary uses the default string comparer.
                return _settings.Keys.Contains(key);
            }
        }
        public T ValueOf<T>(string key, T defaultValue = default(T))
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            var value = defaultValue;
            lock (_lock)
            {
                if (_isDirty)
                {
                    Load();
                }
                string storedValue;
                if (!_settings.TryGetValue(key, out storedValue))
                {
                    return value;
                }
                // A key that is missing and one whose value is empty or only whitespace both give
                // defaultValue.
                if (string.IsNullOrWhiteSpace(storedValue))
                {
                    return value;
                }
                // For a nullable target such as int?, conversion goes to int and the boxed result
                // casts back to int?.
                Type type = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
                if (type.IsEnum)
                {
                    // Names match ignoring case, so "machine" gives ConfigLevel.Machine when T is
                    // ConfigLevel. An unknown name throws instead of returning the default.
                    value = (T)Enum.Parse(type, storedValue, true);
                    return value;
                }
                // Invariant culture makes "1.5" read as 1.5 for double whatever the user's locale.
                // Text that does not convert throws.
                value = (T)Convert.ChangeType(storedValue, type, CultureInfo.InvariantCulture);
            }
            return value;
        }

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }
            if (IsReadOnly)
            {
                throw new UnauthorizedAccessException("Configuration File is Read-Only: " + _path);
            }
            // A null value deletes the key instead of storing it.
            if (value == null)
            {
                return Remove(key);
            }
            lock (_lock)
            {
                if (_isDirty)
                {
                    Load();
                }
                // Numbers, bools, dates and enums are IConvertible and become text with invariant
                // culture, matching how ValueOf reads them back; other types use ToString.
                _settings[key] = value is IConvertible
                    ? (string)Convert.ChangeType(value, typeof(string), CultureInfo.InvariantCulture)
                    : value.ToString();
                // The whole file is rewritten for this one change while the lock is still held.
                Save();
            }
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
                throw new UnauthorizedAccessException("Configuration File is Read-Only: " + _path);
            }
            lock (_lock)
            {
                if (_isDirty)
                {
                    Load();
                }
                // Removing an absent key is not an error, but the file is still rewritten.
                _settings.Remove(key);
                Save();
            }
            return this;
        }

        // Load/Save
        private void Load()
        {
            // Up to 100 IOExceptions are caught, with sleeps of 10, 20, 30 ms and so on, about 50
            // seconds in all. The 101st failure, or any non-IO error such as malformed XML,
            // reaches the caller.
            bool success = false;
            int attempts = 1;
            do
            {
                // Check Attributes
                var fileInfo = new FileInfo(_path);
                // Refreshed on each attempt, so a file made read-only from outside blocks writes
                // once the cache reloads.
                IsReadOnly = (fileInfo.Attributes & FileAttributes.ReadOnly) == FileAttributes.ReadOnly;
                // Load the File
                try
                {
                    // FileShare.Read lets others read but not write during parsing; a process
                    // holding the file for writing causes an IOException and a retry.
                    using (var stream = new FileStream(_path, FileMode.OpenOrCreate, FileAccess.Read, FileShare.Read))
                    {
                        var serializer = new XmlSerializer(typeof(ConfigurationModel));
                        // DTDs are skipped rather than processed, and Normalization false leaves
                        // attribute text as it stands in the file.
                        using (var reader = new XmlTextReader(stream) { DtdProcessing = DtdProcessing.Ignore, Normalization = false })
                        {
                            var xmlObject = (ConfigurationModel)serializer.Deserialize(reader);
                            _settings = xmlObject.ApplicationSettings.ToDictionary(s => s.Key, s => s.Value);
                        }
                    }
                    // The flag clears only after a successful read, so a load that throws leaves
                    // it set for the next call.
                    _isDirty = false;
                    success = true;
                }
                catch (IOException) when (attempts <= 100)
                {
                    Thread.Sleep(attempts * 10);
                    attempts++;
                }
            } while (!success);
        }

        /// <summary>
        /// Uses the same retry schedule as Load.
        /// </summary>
        private void Save()
        {
            bool success = false;
            int attempts = 1;
            do
            {
                try
                {
                    // Ensure the file is not Read-Only
                    var fileInfo = new FileInfo(_path);
                    FileAttributes attributes;
                    if (fileInfo.Exists)
                    {
                        attributes = fileInfo.Attributes;
                        // Resetting the attributes to Archive clears ReadOnly, so the write-mode
                        // open below is not refused.
                        fileInfo.Attributes = FileAttributes.Archive;
                    }
                    else
                    {
                        // A missing file gets created, and Archive is what is restored afterwards.
                        attributes = FileAttributes.Archive;
                    }

                    // Save the File
                    using (var stream = new FileStream(_path, FileMode.Create, FileAccess.Write, FileShare.None))
                    {
                        var xmlObject = new ConfigurationModel
                        {
                            ApplicationSettings = _settings.Keys
                                .Select(s => new ApplicationSettingModel { Key = s, Value = _settings[s] })
                                .ToList()
                        };
                        var writerSettings = new XmlWriterSettings
                        {
                            Encoding = Encoding.UTF8,
                            Indent = true,
                            IndentChars = "\t",
                            CloseOutput = true,
                            CheckCharacters = false
                        };
                        using (XmlWriter writer = XmlWriter.Create(stream, writerSettings))
                        {
                            var serializer = new XmlSerializer(xmlObject.GetType());
                            var ns = new XmlSerializerNamespaces();
                            ns.Add("", "");
                            serializer.Serialize(writer, xmlObject, ns);
                        }
                    }

                    // Restore Attributes
                    fileInfo.Attributes = attributes;

                    // Success
                    success = true;
                }
                catch (IOException) when (attempts <= 100)
                {
                    Thread.Sleep(attempts * 10);
                    attempts++;
                }
            } while (!success);
        }

        // Event Handlers
        private void FileSystemWatcher_Changed(object sender, FileSystemEventArgs eventArgs)
        {
            lock (_lock)
            {
                // Only flags the cache; the reload happens on the next public call, inside the
                // same lock.
                _isDirty = true;
            }
        }

        /// <summary>
        /// Guards _settings and _isDirty between caller threads and the watcher's event thread.
        /// </summary>
        private readonly object _lock = new object();
    }
}
