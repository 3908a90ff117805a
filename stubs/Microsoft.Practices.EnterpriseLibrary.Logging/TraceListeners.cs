// Stand-in for Enterprise Library 6 Logging's FlatFileTraceListener (see Logging.cs): appends each
// entry to a text file as header line, formatted entry, footer line; the folder is made when missing.
using System;
using System.Diagnostics;
using System.IO;
using Microsoft.Practices.EnterpriseLibrary.Logging.Formatters;

namespace Microsoft.Practices.EnterpriseLibrary.Logging.TraceListeners
{
    public class FlatFileTraceListener : TraceListener
    {
        private readonly string header;
        private readonly string footer;
        private readonly ILogFormatter formatter;

        public FlatFileTraceListener(string fileName, string header, string footer, ILogFormatter formatter)
        {
            FileName = Path.GetFullPath(fileName);
            this.header = header;
            this.footer = footer;
            this.formatter = formatter;
        }

        public string FileName { get; }

        public override void TraceData(TraceEventCache eventCache, string source, TraceEventType eventType, int id, object data)
        {
            var text = data is LogEntry entry && formatter != null ? formatter.Format(entry) : data?.ToString();
            if (!string.IsNullOrEmpty(header))
                WriteLine(header);
            WriteLine(text);
            if (!string.IsNullOrEmpty(footer))
                WriteLine(footer);
        }

        public override void Write(string message)
        {
            var folder = Path.GetDirectoryName(FileName);
            if (!string.IsNullOrEmpty(folder))
                Directory.CreateDirectory(folder);
            File.AppendAllText(FileName, message);
        }

        public override void WriteLine(string message)
        {
            Write(message + Environment.NewLine);
        }
    }
}
