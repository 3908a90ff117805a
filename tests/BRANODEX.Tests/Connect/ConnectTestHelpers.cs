using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Xml.Linq;
using BRANODEX.Configuration;
using BRANODEX.Connect;

namespace BRANODEX.Tests.Connect
{
    /// <summary>
    /// The context a connector runs in: the customer and the output file the trial balance goes to.
    /// </summary>
    public sealed class TestContext : IConnectorContext, IDisposable
    {
        public TestContext(int financialDataFormatId = 0)
        {
            FinancialDataFormatId = financialDataFormatId;
            OutputFilePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");
        }

        public int CustomerId => 7;
        public int ApplicationId => 0;
        public string OutputFilePath { get; }
        public int EmployeeId => 3;
        public int FinancialDataFormatId { get; }
        public int NumberOfPeriods => 12;
        public int FirstPeriod => 1;

        /// <summary>The LedgerAccountBalance rows of the written file.</summary>
        public IEnumerable<XElement> Rows() => XDocument.Load(OutputFilePath).Root.Elements("LedgerAccountBalance");

        public void Dispose() => File.Delete(OutputFilePath);
    }

    /// <summary>
    /// Settings kept in memory: the database the connectors store them in can't be had here.
    /// </summary>
    public sealed class MemorySettings : BRANODEX.Connect.ISettingAccessor
    {
        public readonly Dictionary<string, string> Values = new Dictionary<string, string>();

        public bool Has(string key) => Values.ContainsKey(key);

        public T ValueOf<T>(string key, T defaultValue = default) =>
            Values.TryGetValue(key, out var value) ? (T)(typeof(T).IsEnum ? Enum.Parse(typeof(T), value) : Convert.ChangeType(value, Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T))) : defaultValue;

        public IPropertyAccessor SetValueOf<T>(string key, T value)
        {
            Values[key] = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
            return this;
        }

        public IPropertyAccessor Remove(string key)
        {
            Values.Remove(key);
            return this;
        }

        public event CancelEventHandler Saving;
        public event EventHandler Saved;
        public event CancelEventHandler Deleting;
        public event EventHandler Deleted;
        public void Save() => Saved?.Invoke(this, EventArgs.Empty);
        public void Delete() => Values.Clear();
    }
}
