/*
 * Typed readers over an Outlook PropertyAccessor: each fetches one property by schema name with
 * GetProperty and falls back to a caller-supplied default when the value is null or a COMException
 * is raised. ValueOf casts the raw value to T, while BinaryAsStringValueOf passes binary values
 * through BinaryToString so entry IDs can be handed to calls that take strings.
 */
using System;
using System.Runtime.InteropServices;
using Microsoft.Office.Interop.Outlook;

namespace WelraLor.Office.Outlook2013
{
    public static class PropertyAccessorExtensions
    {
        /// <summary>
        /// The cast is an unbox or reference cast, not a conversion: only COMException is absorbed,
        /// so a value of another type, for example an Int32 read as long, throws
        /// InvalidCastException.
        /// </summary>
        public static T ValueOf<T>(this PropertyAccessor propertyAccessor, string schemaName, T defaultValue = default(T))
        {
            if (propertyAccessor == null)
            {
                throw new ArgumentNullException(nameof(propertyAccessor));
            }
            if (string.IsNullOrEmpty(schemaName))
            {
                throw new ArgumentNullException(nameof(schemaName));
            }

            T result = defaultValue;
            try
            {
                object value = propertyAccessor.GetProperty(schemaName);
                if (value != null)
                {
                    result = (T)value;
                }
            }
            catch (COMException)
            {
                // COMException
            }
            return result;
        }

        public static string BinaryAsStringValueOf(this PropertyAccessor propertyAccessor, string schemaName, string defaultValue = null)
        {
            if (propertyAccessor == null)
            {
                throw new ArgumentNullException(nameof(propertyAccessor));
            }
            if (string.IsNullOrEmpty(schemaName))
            {
                throw new ArgumentNullException(nameof(schemaName));
            }

            string result = defaultValue;
            try
            {
                object value = propertyAccessor.GetProperty(schemaName);
                if (value != null)
                {
                    result = propertyAccessor.BinaryToString(value);
                }
            }
            catch (COMException)
            {
                // COMException
            }
            return result;
        }
    }
}
