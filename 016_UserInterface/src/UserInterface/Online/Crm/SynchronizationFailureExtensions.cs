using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using BRANODEX.Synchronization;

namespace UserInterface
{
    public static class SynchronizationFailureExtensions
    {
        /// <summary>
        /// One message for the user about a failed synchronization with BRANODEX CRM: a heading and
        /// one line per error (inner errors of an AggregateException each on their own line).
        /// With isSaving the user is told that the change is saved in BRANODEX-Record anyway.
        /// Without errors there is no message (null).
        /// </summary>
        public static string GetPmCrmOnlineAggregatedErrorMessage(this SynchronizationFailure failure, bool isSaving)
        {
            if (failure == null)
            {
                throw new ArgumentNullException(nameof(failure));
            }

            var messages = failure.Exceptions
                .SelectMany(exception => exception is AggregateException aggregate ? aggregate.Flatten().InnerExceptions : (IEnumerable<Exception>)new[] { exception })
                .Select(exception => exception.Message)
                .Where(message => !string.IsNullOrWhiteSpace(message))
                .Distinct()
                .ToList();

            if (messages.Count == 0)
            {
                return null;
            }

            var builder = new StringBuilder();
            builder.AppendLine("De synchronisatie met BRANODEX CRM is mislukt:");
            builder.AppendLine();
            foreach (var message in messages)
            {
                builder.Append(" - ");
                builder.AppendLine(message);
            }

            if (isSaving)
            {
                builder.AppendLine();
                builder.Append("De wijzigingen zijn wel opgeslagen in BRANODEX-Record.");
            }

            return builder.ToString();
        }
    }
}
