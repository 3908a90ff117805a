/*
 * Gives low-level access to a message's query parameters, where each key maps to a list of values.
 * The named parameter helpers in the other extension classes all go through these four methods.
 * Unlike headers and properties, a missing parameter reads as null here, so callers must test
 * HasQueryParameter first, as the named getters do.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Collections.Generic;

    public static class QueryExtensions
    {
        public static bool HasQueryParameter(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            return message.Query.Parameters.ContainsKey(key);
        }

        public static IEnumerable<string> GetQueryParameter(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            if (!message.HasQueryParameter(key))
            {
                // This returns null, not an empty list, so calling FirstOrDefault on the result
                // without the presence check throws ArgumentNullException.
                return null;
            }
            
            return message.Query.Parameters[key];
        }

        public static TMessage SetQueryParameter<TMessage>(this TMessage message, string key, IEnumerable<string> values)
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

            // This adds a value and does not assign one; what happens when the key is already
            // present depends on the query's parameter collection.
            message.Query.Parameters.Add(key, values);

            return message;
        }

        public static TMessage SetQueryParameter<TMessage>(this TMessage message, string key, string value)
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

            // The single value is wrapped in a one-element array and may be null.
            return message.SetQueryParameter(key, new[] { value });
        }
    }
}
