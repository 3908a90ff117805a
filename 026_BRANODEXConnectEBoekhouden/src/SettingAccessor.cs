/*
 * Stores the two security codes encrypted and leaves other settings untouched. The load hook
 * replaces their stored text with decrypted values, and the save hook replaces them with Base64
 * ciphertext. The cipher is TripleDES in ECB mode, keyed by the MD5 hash of the Key constant.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

namespace BRANODEX.Connect.EBoekhouden
{
    class SettingAccessor : global::BRANODEX.Connect.SettingAccessor
    {
        private const string Key = "ENCRYPTION_KEY_PLACEHOLDER";

        public SettingAccessor(IConnectorContext context)
            : base(context)
        {
        }

        /// <summary>
        /// The dictionary is changed in place and an absent key is skipped. A stored value that is
        /// not Base64 throws FormatException from Decrypt, and one that fails to decrypt throws
        /// CryptographicException.
        /// </summary>
        protected override void ProcessLoadingSettings(Dictionary<string, string> settings)
        {
            if (settings.ContainsKey("SecurityCode1"))
            {
                settings["SecurityCode1"] = Decrypt(settings["SecurityCode1"]);
            }
            if (settings.ContainsKey("SecurityCode2"))
            {
                settings["SecurityCode2"] = Decrypt(settings["SecurityCode2"]);
            }
        }

        /// <summary>
        /// The caller's dictionary is overwritten in place, so after this call it holds ciphertext
        /// rather than the plain codes.
        /// </summary>
        protected override void ProcessSavingSettings(IDictionary<string, string> settings)
        {
            if (settings.ContainsKey("SecurityCode1"))
            {
                settings["SecurityCode1"] = Encrypt(settings["SecurityCode1"]);
            }
            if (settings.ContainsKey("SecurityCode2"))
            {
                settings["SecurityCode2"] = Encrypt(settings["SecurityCode2"]);
            }
        }

        private static string Encrypt(string value)
        {
            using (var md5Hash = new MD5CryptoServiceProvider())
            {
                var key = Encoding.ASCII.GetBytes(Key);
                // MD5 yields 16 bytes, which TripleDES takes as a two-part key.
                var hash = md5Hash.ComputeHash(key);
                using (var tripleDesProvider = new TripleDESCryptoServiceProvider())
                {
                    tripleDesProvider.Key = hash;
                    // ECB uses no IV, so Decrypt needs only the derived key, and the same code
                    // always encrypts to the same Base64 text.
                    tripleDesProvider.Mode = CipherMode.ECB;
                    using (var transformer = tripleDesProvider.CreateEncryptor())
                    {
                        // ASCII encoding turns characters outside ASCII into '?', so such
                        // characters do not come back unchanged from Decrypt.
                        var valueBytes = Encoding.ASCII.GetBytes(value);
                        return Convert.ToBase64String(transformer.TransformFinalBlock(valueBytes, 0, valueBytes.Length));
                    }
                }
            }
        }

        private static string Decrypt(string value)
        {
            using (var md5Hash = new MD5CryptoServiceProvider())
            {
                var key = Encoding.ASCII.GetBytes(Key);
                var hash = md5Hash.ComputeHash(key);
                using (var tripleDesProvider = new TripleDESCryptoServiceProvider())
                {
                    tripleDesProvider.Key = hash;
                    tripleDesProvider.Mode = CipherMode.ECB;
                    using (var transformer = tripleDesProvider.CreateDecryptor())
                    {
                        // This reverses Encrypt step by step: Base64 decode, TripleDES decrypt,
                        // then ASCII decode.
                        var valueBytes = Convert.FromBase64String(value);
                        var bytes = transformer.TransformFinalBlock(valueBytes, 0, valueBytes.Length);
                        return Encoding.ASCII.GetString(bytes);
                    }
                }
            }
        }
    }
}
