/*
 * Writes exception reports to a single flat log file through an Enterprise Library log writer
 * built in code rather than from configuration. A static constructor creates the one instance,
 * which Current exposes. The constructor resolves the file path, wires a formatter, listener,
 * sources and filter into the writer, and Log sends entries through it. Dispose releases the
 * writer, after which Log does nothing.
 */
using Microsoft.Practices.EnterpriseLibrary.Logging;
using Microsoft.Practices.EnterpriseLibrary.Logging.Formatters;
using Microsoft.Practices.EnterpriseLibrary.Logging.Filters;
using Microsoft.Practices.EnterpriseLibrary.Logging.TraceListeners;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;

using BRANODEX.Configuration;

namespace BRANODEX.Services
{
    public class LoggingService : IDisposable
    {
        #region Constructor / Singleton
        /// <summary>
        /// The instance is built once per application domain, so the path and writer setup run a
        /// single time.
        /// </summary>
        static LoggingService()
        {
            current = new LoggingService();
        }

        private static LoggingService current;
        public static LoggingService Current
        {
            get
            {
                return current;
            }
        }

        private LoggingService()
        {
            string logPath = null;
            try
            {
                // Any failure reading the configured path is swallowed, and logging falls back to
                // the relative "Logging" folder.
                logPath = ConfigService.Current.LogPath;
            }
            catch
            {
            }
            if (String.IsNullOrEmpty(logPath))
                logPath = "Logging";

            // A host without an entry assembly (an Office add-in, a test runner) logs under the
            // name of its application domain.
            string assemblyLocation = Assembly.GetEntryAssembly()?.Location ?? AppDomain.CurrentDomain.FriendlyName;
            // For an entry assembly at C:\Apps\Tool.exe and no configured path, this yields
            // Logging\Tool.log.
            LogPath = String.Format("{0}.log", Path.GetFileNameWithoutExtension(assemblyLocation));
            LogPath = Path.Combine(logPath, LogPath);

            // Each entry is written as a local timestamp line followed by the message.
            var formatter = new TextFormatter("{timestamp(local)}{newline}{message}");

            // The writer takes ownership of the listener and the sources and disposes them with itself.
            FlatFileTraceListener listener = new FlatFileTraceListener(LogPath, "", "----------------------------------------", formatter);
            LogSource mainLogSource = new LogSource("MainLogSource", SourceLevels.All);
            mainLogSource.Listeners.Add(listener);

            LogSource emptyLogSource = new LogSource("Empty");
            var traceSources = new Dictionary<string, LogSource>();
            // Both categories route to the same source, so they land in one file.
            traceSources.Add("Error", mainLogSource);
            traceSources.Add("Debug", mainLogSource);

            List<ILogFilter> filters = new List<ILogFilter>();
            // Entries with priority below 0 are dropped, and Log uses priority 0.
            ILogFilter loggingEnabledFilter = new PriorityFilter("defaultFilter", 0);
            filters.Add(loggingEnabledFilter);

            // Uncategorised entries default to "Error", and mainLogSource also receives logging
            // errors and warnings.
            this.logWriter = new LogWriter(filters, traceSources, emptyLogSource, emptyLogSource, mainLogSource, "Error", true, true);
        }
        #endregion

        #region Public Properties

        public string LogPath { get; private set; }

        #endregion

        #region Public Methods

        public void Log(Exception exception)
        {
            if (this.logWriter == null)
                return;

            var entry = new LogEntry();
            entry.Title = "Your Title";
            // ToString includes the type, message and stack trace, and requires a non-null
            // exception.
            entry.Message = exception.ToString();
            entry.Priority = 0;

            this.logWriter.Write(entry);
        }

        #endregion

        #region IDisposable

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool calledExplicitly)
        {
            if (calledExplicitly)
            {
                if (this.logWriter != null)
                {
                    this.logWriter.Dispose();
                    // Clearing the field makes repeated Dispose calls and later Log calls no-ops.
                    this.logWriter = null;
                }
            }
        }
        #endregion

        #region Private Members

        private LogWriter logWriter = null;

        #endregion
    }
}
