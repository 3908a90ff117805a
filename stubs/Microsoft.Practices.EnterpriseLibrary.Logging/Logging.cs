// Stand-in for Enterprise Library 6 Logging (Microsoft.Practices.EnterpriseLibrary.Logging), which
// NuGet does not serve here: the types BRANODEX.Services.LoggingService builds its log writer from.
// Entries really pass the filters and are written by the listeners of the matching log sources.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Microsoft.Practices.EnterpriseLibrary.Logging.Filters;

namespace Microsoft.Practices.EnterpriseLibrary.Logging
{
    public class LogEntry
    {
        public LogEntry()
        {
            TimeStamp = DateTime.UtcNow;
            Severity = TraceEventType.Information;
            Priority = -1;
            Categories = new List<string>();
        }

        public string Title { get; set; }
        public string Message { get; set; }
        public int Priority { get; set; }
        public TraceEventType Severity { get; set; }
        public DateTime TimeStamp { get; set; }
        public ICollection<string> Categories { get; set; }
    }

    public class LogSource : IDisposable
    {
        public LogSource(string name)
            : this(name, SourceLevels.All)
        {
        }

        public LogSource(string name, SourceLevels level)
        {
            Name = name;
            Level = level;
            Listeners = new List<TraceListener>();
        }

        public string Name { get; }
        public SourceLevels Level { get; }
        public IList<TraceListener> Listeners { get; }

        public void TraceData(TraceEventType eventType, int id, LogEntry logEntry)
        {
            if (!new SourceSwitch(Name) { Level = Level }.ShouldTrace(eventType))
                return;
            foreach (var listener in Listeners)
            {
                listener.TraceData(null, Name, eventType, id, logEntry);
                listener.Flush();
            }
        }

        public void Dispose()
        {
            foreach (var listener in Listeners)
                listener.Dispose();
        }
    }

    /// <summary>
    /// Sends an entry that passes all filters to the sources of its categories (or of the default
    /// category when it names none) and to the all-events source.
    /// </summary>
    public class LogWriter : IDisposable
    {
        private readonly List<ILogFilter> filters;
        private readonly IDictionary<string, LogSource> traceSources;
        private readonly LogSource allEventsTraceSource;
        private readonly LogSource notProcessedTraceSource;
        private readonly LogSource errorsTraceSource;
        private readonly string defaultCategory;
        private readonly bool tracingEnabled;

        public LogWriter(IEnumerable<ILogFilter> filters, IDictionary<string, LogSource> traceSources,
            LogSource allEventsTraceSource, LogSource notProcessedTraceSource, LogSource errorsTraceSource,
            string defaultCategory, bool tracingEnabled, bool logWarningsWhenNoCategoriesMatch)
        {
            this.filters = filters.ToList();
            this.traceSources = traceSources;
            this.allEventsTraceSource = allEventsTraceSource;
            this.notProcessedTraceSource = notProcessedTraceSource;
            this.errorsTraceSource = errorsTraceSource;
            this.defaultCategory = defaultCategory;
            this.tracingEnabled = tracingEnabled;
        }

        public void Write(LogEntry entry)
        {
            if (!tracingEnabled || filters.Any(f => !f.Filter(entry)))
                return;

            var categories = entry.Categories != null && entry.Categories.Count > 0 ? entry.Categories : new[] { defaultCategory };
            var sources = new List<LogSource>();
            foreach (var category in categories)
            {
                if (traceSources.TryGetValue(category, out var source))
                    sources.Add(source);
                else if (notProcessedTraceSource != null)
                    sources.Add(notProcessedTraceSource);
            }
            if (allEventsTraceSource != null)
                sources.Add(allEventsTraceSource);

            foreach (var source in sources.Distinct())
            {
                try
                {
                    source.TraceData(entry.Severity, 0, entry);
                }
                catch (Exception) when (errorsTraceSource != null && errorsTraceSource != source)
                {
                    errorsTraceSource.TraceData(TraceEventType.Error, 0, entry);
                }
            }
        }

        public void Dispose()
        {
            var sources = traceSources.Values.Concat(new[] { allEventsTraceSource, notProcessedTraceSource, errorsTraceSource });
            foreach (var source in sources.Where(s => s != null).Distinct())
                source.Dispose();
        }
    }
}

namespace Microsoft.Practices.EnterpriseLibrary.Logging.Filters
{
    public interface ILogFilter
    {
        string Name { get; }
        bool Filter(LogEntry log);
    }

    /// <summary>
    /// Passes entries whose priority lies between the minimum and the maximum (both included).
    /// </summary>
    public class PriorityFilter : ILogFilter
    {
        public PriorityFilter(string name, int minimumPriority)
            : this(name, minimumPriority, int.MaxValue)
        {
        }

        public PriorityFilter(string name, int minimumPriority, int maximumPriority)
        {
            Name = name;
            MinimumPriority = minimumPriority;
            MaximumPriority = maximumPriority;
        }

        public string Name { get; }
        public int MinimumPriority { get; }
        public int MaximumPriority { get; }

        public bool Filter(LogEntry log) => log.Priority >= MinimumPriority && log.Priority <= MaximumPriority;
    }
}
