/*
 * String helpers: blank checks that treat null, empty and whitespace-only strings alike, a trim
 * that turns blank input into a fallback value, and conversions between plain strings and
 * SecureString.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;

namespace BRANODEX.Connect
{
    public static class StringExtensions
    {
        public static bool IsMissing(this string value)
        {
            return string.IsNullOrWhiteSpace(value);
        }

        public static bool IsPresent(this string value)
        {
            return !value.IsMissing();
        }

        public static string TrimNullOrWhiteSpace(this string value, string valueIfMissing = null)
        {
            // For example, "  a " gives "a", while "   " and null give valueIfMissing, which is
            // null by default.
            return string.IsNullOrWhiteSpace(value)
                ? valueIfMissing
                : value.Trim();
        }

        public static string ToInsecureString(this SecureString secureValue)
        {
            IntPtr unmanagedString = IntPtr.Zero;
            try
            {
                // The SecureString is copied into an unmanaged buffer, and the finally block
                // zeroes and frees that buffer even if the copy into a managed string throws. The
                // returned string is an ordinary managed string.
                unmanagedString = Marshal.SecureStringToGlobalAllocUnicode(secureValue);
                return Marshal.PtrToStringUni(unmanagedString);
            }
            finally
            {
                Marshal.ZeroFreeGlobalAllocUnicode(unmanagedString);
            }
        }

        public static SecureString ToSecureString(this string value)
        {
            var secureValue = new SecureString();
            // A null value throws NullReferenceException. The SecureString is returned writable,
            // not made read-only.
            foreach (char c in value.ToCharArray())
            {
                secureValue.AppendChar(c);
            }
            return secureValue;
        }
    }
}
