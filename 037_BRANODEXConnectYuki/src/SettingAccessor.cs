/*
 * Extends the base setting accessor so that the AccessKey setting is decrypted after loading and
 * encrypted before saving, and every other setting passes through unchanged. Encrypt and Decrypt
 * build the same cipher: the MD5 hash of the Key constant becomes a TripleDES key, used in ECB
 * mode, and the ciphertext is stored as Base64 text.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

namespace BRANODEX.Connect.Yuki
{
	internal class SettingAccessor : Connect.SettingAccessor
	{
		/// <summary>
		/// Both directions hash this text into the cipher key, so changing it makes any AccessKey
		/// saved under the old text impossible to decrypt.
		/// </summary>
		private const string Key = "ENCRYPTION_KEY_PLACEHOLDER";

		public SettingAccessor(IConnectorContext context) : base(context)
		{
		}

		protected override void ProcessLoadingSettings(Dictionary<string, string> settings)
		{
			// If AccessKey is absent, the dictionary is left as it is.
			if (settings.ContainsKey("AccessKey"))
			{
				settings["AccessKey"] = Decrypt(settings["AccessKey"]);
			}
		}

		protected override void ProcessSavingSettings(IDictionary<string, string> settings)
		{
			if (settings.ContainsKey("AccessKey"))
			{
				settings["AccessKey"] = Encrypt(settings["AccessKey"]);
			}
		}

		private static string Encrypt(string value)
		{
			using (var md5CryptoServiceProvider = new MD5CryptoServiceProvider())
			{
				var bytes = Encoding.ASCII.GetBytes(Key);
				// MD5 yields 16 bytes, a key length TripleDES accepts.
				var key = md5CryptoServiceProvider.ComputeHash(bytes);
				using (var tripleDESCryptoServiceProvider = new TripleDESCryptoServiceProvider())
				{
					tripleDESCryptoServiceProvider.Key = key;
					tripleDESCryptoServiceProvider.Mode = CipherMode.ECB;
					using (var cryptoTransform = tripleDESCryptoServiceProvider.CreateEncryptor())
					{
						// Encoding.ASCII replaces any non-ASCII character with '?', so such
						// characters do not survive a save and load.
						var valueBytes = Encoding.ASCII.GetBytes(value);
						return Convert.ToBase64String(cryptoTransform.TransformFinalBlock(valueBytes, 0, valueBytes.Length));
					}
				}
			}
		}

		private static string Decrypt(string value)
		{
			using (var md5CryptoServiceProvider = new MD5CryptoServiceProvider())
			{
				var bytes = Encoding.ASCII.GetBytes(Key);
				var key = md5CryptoServiceProvider.ComputeHash(bytes);
				using (var tripleDESCryptoServiceProvider = new TripleDESCryptoServiceProvider())
				{
					tripleDESCryptoServiceProvider.Key = key;
					tripleDESCryptoServiceProvider.Mode = CipherMode.ECB;
					using (var cryptoTransform = tripleDESCryptoServiceProvider.CreateDecryptor())
					{
						// Input must be Base64 from Encrypt; bad Base64 throws FormatException,
						// and a wrong key or corrupt data typically fails at padding removal with
						// CryptographicException.
						var inputBuffer = Convert.FromBase64String(value);
						var decryptedBytes = cryptoTransform.TransformFinalBlock(inputBuffer, 0, inputBuffer.Length);
						return Encoding.ASCII.GetString(decryptedBytes);
					}
				}
			}
		}
	}
}
