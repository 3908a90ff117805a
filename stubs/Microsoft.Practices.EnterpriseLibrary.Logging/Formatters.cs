// Stand-in for Enterprise Library 6 Logging's formatters (see Logging.cs): TextFormatter fills a
// template with the tokens {timestamp}, {timestamp(local)}, {newline}, {tab}, {message}, {title},
// {priority}, {severity} and {category}.
using System;
using System.Linq;

namespace Microsoft.Practices.EnterpriseLibrary.Logging.Formatters
{
    public interface ILogFormatter
    {
        string Format(LogEntry log);
    }

    public class TextFormatter : ILogFormatter
    {
        public TextFormatter(string template)
        {
            Template = template;
        }

        public string Template { get; }

        public string Format(LogEntry log)
        {
            return Template
                .Replace("{timestamp(local)}", log.TimeStamp.ToLocalTime().ToString())
                .Replace("{timestamp}", log.TimeStamp.ToString())
                .Replace("{newline}", Environment.NewLine)
                .Replace("{tab}", "\t")
                .Replace("{message}", log.Message)
                .Replace("{title}", log.Title)
                .Replace("{priority}", log.Priority.ToString())
                .Replace("{severity}", log.Severity.ToString())
                .Replace("{category}", string.Join(", ", log.Categories ?? Enumerable.Empty<string>()));
        }
    }
}
