/*
 * Stores SnelStart connector settings through a wrapped setting accessor: an encrypted client key
 * and an AllUsers flag. SetClientKey encrypts the key with TripleDES and stores it as Base64 text,
 * and GetClientKey reverses that, so a stored value not written by SetClientKey cannot be read
 * back. Both directions derive the same cipher key from the Key constant, so changing that
 * constant makes previously stored keys unreadable.
 */
using System;
using System.Security.Cryptography;
using System.Text;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class SnelStartSettingAccessor : SettingAccessorDecorator
    {
        private const string Key = @"<encryption-key>";

        public SnelStartSettingAccessor(ISettingAccessor settingAccessor) : base(settingAccessor)
        {
        }

        /// <summary>
        /// This only checks that the setting exists; the stored value is not decrypted or
        /// validated.
        /// </summary>
        public bool HasClientKey() => SettingAccessor.Has("ClientKey");

        public string GetClientKey()
        {
            if (!SettingAccessor.Has("ClientKey"))
            {
                return null;
            }

            var encryptedClientKey = SettingAccessor.ValueOf<string>("ClientKey", null);

            return Decrypt(encryptedClientKey);
        }

        public SnelStartSettingAccessor SetClientKey(string clientKey)
        {
            if (string.IsNullOrEmpty(clientKey))
            {
                throw new ArgumentNullException(nameof(clientKey));
            }

            var encryptedClientKey = Encrypt(clientKey);

            SettingAccessor.SetValueOf("ClientKey", encryptedClientKey);

            return this;
        }

        public bool HasAllUsers() => SettingAccessor.Has("AllUsers");

        /// <summary>
        /// Returns false when the setting is absent.
        /// </summary>
        public bool GetAllUsers() => SettingAccessor.ValueOf("AllUsers", false);

        public SnelStartSettingAccessor SetAllUsers(bool value)
        {
            SettingAccessor.SetValueOf("AllUsers", value);
            return this;
        }

        private static string Encrypt(string value)
        {
            using (var md5CryptoService = new MD5CryptoServiceProvider())
            {
                var keyArray = Encoding.ASCII.GetBytes(Key);
                // The cipher key is the 16-byte MD5 hash of the constant's ASCII bytes, a length
                // TripleDES accepts.
                var key = md5CryptoService.ComputeHash(keyArray);

                using (var tripleDesCryptoService = new TripleDESCryptoServiceProvider())
                {
                    tripleDesCryptoService.Key = key;
                    // ECB mode uses no IV, so the same client key always encrypts to the same
                    // Base64 text.
                    tripleDesCryptoService.Mode = CipherMode.ECB;

                    using (var cryptoTransform = tripleDesCryptoService.CreateEncryptor())
                    {
                        // ASCII encoding replaces any non-ASCII character with "?", so such
                        // characters do not survive the round trip.
                        var bytes = Encoding.ASCII.GetBytes(value);
                        return Convert.ToBase64String(cryptoTransform.TransformFinalBlock(bytes, 0, bytes.Length));
                    }
                }
            }
        }

        private static string Decrypt(string value)
        {
            using (var md5CryptoService = new MD5CryptoServiceProvider())
            {
                var keyArray = Encoding.ASCII.GetBytes(Key);
                var key = md5CryptoService.ComputeHash(keyArray);

                using (var tripleDesCryptoService = new TripleDESCryptoServiceProvider())
                {
                    tripleDesCryptoService.Key = key;
                    tripleDesCryptoService.Mode = CipherMode.ECB;

                    using (var cryptoTransform = tripleDesCryptoService.CreateDecryptor())
                    {
                        // Text that is not valid Base64 makes Convert.FromBase64String throw
                        // FormatException.
                        var bytes = Convert.FromBase64String(value);
                        var result = cryptoTransform.TransformFinalBlock(bytes, 0, bytes.Length);
                        return Encoding.ASCII.GetString(result);
                    }
                }
            }
        }
    }
}
