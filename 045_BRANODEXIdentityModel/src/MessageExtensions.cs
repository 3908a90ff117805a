/*
 * Reads and writes a message's properties as lists of strings, with a typed reader on top. A
 * missing key reads as an empty list or as the type's default value. Writes add a new entry, so on
 * a Message each key can be set only once. Every method rejects a null message or an empty key.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Linq;

    public static class MessageExtensions
    {
        public static bool HasProperty(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            return message.Properties.ContainsKey(key);
        }

        public static IEnumerable<string> GetProperty(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            if (!message.HasProperty(key))
            {
                return Array.Empty<string>();
            }
            
            return message.Properties[key];
        }

        public static TValue GetProperty<TValue>(this IMessage message, string key)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            if (!message.HasProperty(key))
            {
                // A missing key returns default(TValue). For int, an absent field reads as 0, and
                // HasProperty is the only way to tell it apart from a real 0.
                return default(TValue);
            }

            // Only the first value is converted; an entry with an empty value list yields null
            // here and so also returns the default.
            var value = message.Properties[key]
                               .FirstOrDefault();

            if (value == null)
            {
                return default(TValue);
            }

            // The conversion uses the invariant culture, so "3600" becomes the int 3600 whatever
            // the thread's culture is. Text that is not a valid number, such as "abc", makes
            // Convert.ChangeType throw FormatException.
            return (TValue) Convert.ChangeType(value, typeof(TValue), CultureInfo.InvariantCulture);
        }
        
        public static TMessage SetProperty<TMessage>(this TMessage message, string key, string value)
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

            return message.SetProperty(key, new[] { value });
        }

        public static TMessage SetProperty<TMessage>(this TMessage message, string key, IEnumerable<string> values)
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

            // On a Message's Dictionary, Add throws ArgumentException for a key that is already
            // present, whereas the header setter's indexer replaces the old value.
            message.Properties.Add(key, values);

            return message;
        }
    }
}
