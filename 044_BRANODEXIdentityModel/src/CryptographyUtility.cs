/*
 * Helpers for cryptographically random bytes, unpadded URL-safe Base64 and SHA-256 hashing of
 * ASCII text.
 */
using System;
using System.Security.Cryptography;
using System.Text;

namespace BRANODEX.IdentityModel
{
    internal static class CryptographyUtility
    {
        /// <summary>
        /// Gets an array of cryptographically random bytes.
        /// </summary>
        /// <param name="length">The length of the byte array.</param>
        /// <returns>An array of cryptographically random bytes.</returns>
        public static byte[] GetRandomBytes(int length)
        {
            if (length <= 0)
            {
                throw new ArgumentOutOfRangeException(nameof(length));
            }

            // A new generator is created and disposed on every call.
            using (var cryptoServiceProvider = RandomNumberGenerator.Create())
            {
                var randomBytes = new byte[length];
                cryptoServiceProvider.GetBytes(randomBytes);

                return randomBytes;
            }
        }

        public static string GetBase64UrlString(byte[] value)
        {
            if (value == null)
            {
                throw new ArgumentNullException(nameof(value));
            }

            // Padding is stripped and '+' and '/' become '-' and '_'. For example, bytes {0xFB,
            // 0xFF} give "+/8=" and then "-_8".
            return Convert.ToBase64String(value)
                .TrimEnd('=')
                .Replace('+', '-')
                .Replace('/', '_');
        }

        public static byte[] ComputeHash(string value)
        {
            // Encoding.ASCII replaces each non-ASCII character with '?', so such text hashes as if
            // it held '?' in those places.
            var bytes = Encoding.ASCII.GetBytes(value);
            using (var sha256Managed = SHA256.Create())
            {
                return sha256Managed.ComputeHash(bytes);
            }
        }
    }
}
