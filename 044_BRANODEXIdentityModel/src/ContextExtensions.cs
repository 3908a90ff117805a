/*
 * Typed helpers over the context's Items dictionary. Each rejects a null context, and a null or
 * empty key, with ArgumentNullException; reads of a missing key return a default instead of
 * failing.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public static class ContextExtensions
    {
        public static bool HasItem(this IContext context, string key)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (string.IsNullOrEmpty(key) == true)
            {
                throw new ArgumentNullException(nameof(key));
            }

            return context.Items.ContainsKey(key);
        }

        public static object GetItem(this IContext context, string key)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (string.IsNullOrEmpty(key) == true)
            {
                throw new ArgumentNullException(nameof(key));
            }

            // A missing key returns null, but so does a key stored with a null value, so HasItem
            // is the way to tell the two apart.
            if (context.HasItem(key) == false)
            {
                return null;
            }

            return context.Items[key];
        }

        public static T GetItem<T>(this IContext context, string key)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (string.IsNullOrEmpty(key) == true)
            {
                throw new ArgumentNullException(nameof(key));
            }

            if (context.HasItem(key) == false)
            {
                return default(T);
            }

            // A stored value of another type throws InvalidCastException; for example a boxed int
            // read as long fails, while a missing key read as int gives 0.
            return (T)context.Items[key];
        }

        public static IContext SetItem(this IContext context, string key, object value)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (string.IsNullOrEmpty(key) == true)
            {
                throw new ArgumentNullException(nameof(key));
            }

            // Adds or overwrites the entry and returns the same context so calls can be chained.
            context.Items[key] = value;
            return context;
        }  
    }
}
