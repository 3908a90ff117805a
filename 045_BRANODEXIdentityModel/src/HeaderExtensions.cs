/*
 * Reads and writes message headers, where each key maps to a list of values. Reading a missing
 * header gives an empty list, not null, so callers can use FirstOrDefault without checking for
 * null first. Every method rejects a null message or an empty key with ArgumentNullException.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Collections.Generic;

    public static class HeaderExtensions
    {
        public static bool HasHeader(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // On a Message the dictionary uses the default string comparer, so header keys are
            // case-sensitive: "date" does not find "Date".
            return message.Headers.ContainsKey(key);
        }

        public static IEnumerable<string> GetHeader(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            if (!message.HasHeader(key))
            {
                return Array.Empty<string>();
            }
            
            return message.Headers[key];
        }

        public static TMessage SetHeader<TMessage>(this TMessage message, string key, string value)
            where TMessage : class, IMessage
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // A single value, which may itself be null, is wrapped in a one-element array and
            // passed to the list overload.
            return message.SetHeader(key, new[] { value });
        }

        public static TMessage SetHeader<TMessage>(this TMessage message, string key, IEnumerable<string> values)
            where TMessage : class, IMessage
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            // The indexer is used here; for Message a second set of the same header
            // replaces the earlier values.
            message.Headers[key] = values;

            // Returns the message typed as the caller's own TMessage, so fluent chains keep their
            // concrete type.
            return message;
        }
    }
}
