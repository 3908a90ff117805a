using System;
using System.Security.Cryptography;
using System.Text;

namespace BRANODEX.Security.Cryptography
{
  /// <summary>
  /// Encrypts the secrets that the suite stores (passwords, keys) with AES and makes the key text of a licence.
  /// An encrypted string is Base64 of the random IV followed by the cipher text; the key is derived from the
  /// placeholder below.
  /// </summary>
  public static class EncryptionService
  {
    private static readonly byte[] Key = SHA256.Create().ComputeHash(Encoding.ASCII.GetBytes("KEY_PLACEHOLDER"));
    private static readonly Encoding StrictUtf8 = new UTF8Encoding(false, true);

    public static string EncryptString(string text)
    {
      if (text == null) throw new ArgumentNullException(nameof(text));

      using (Aes aes = Aes.Create())
      {
        aes.Key = Key;
        aes.GenerateIV();
        byte[] plain = StrictUtf8.GetBytes(text);
        byte[] cipher = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length);
        byte[] result = new byte[aes.IV.Length + cipher.Length];
        Buffer.BlockCopy(aes.IV, 0, result, 0, aes.IV.Length);
        Buffer.BlockCopy(cipher, 0, result, aes.IV.Length, cipher.Length);
        return Convert.ToBase64String(result);
      }
    }

    /// <summary>
    /// Throws FormatException or CryptographicException when the text is not a string that EncryptString made.
    /// </summary>
    public static string DecryptString(string encryptedText)
    {
      if (encryptedText == null) throw new ArgumentNullException(nameof(encryptedText));

      byte[] data = Convert.FromBase64String(encryptedText);
      if (data.Length < 32 || data.Length % 16 != 0) throw new CryptographicException("Not an encrypted string.");
      using (Aes aes = Aes.Create())
      {
        aes.Key = Key;
        byte[] iv = new byte[16];
        Buffer.BlockCopy(data, 0, iv, 0, iv.Length);
        aes.IV = iv;
        byte[] plain = aes.CreateDecryptor().TransformFinalBlock(data, iv.Length, data.Length - iv.Length);
        try
        {
          return StrictUtf8.GetString(plain);
        }
        catch (DecoderFallbackException e)
        {
          throw new CryptographicException("Not an encrypted string.", e);
        }
      }
    }

    /// <summary>
    /// False for plain text, so callers can tell a stored plain value from an encrypted one.
    /// </summary>
    public static bool CanDecryptString(string text)
    {
      if (string.IsNullOrEmpty(text)) return false;
      try
      {
        DecryptString(text);
        return true;
      }
      catch (FormatException)
      {
        return false;
      }
      catch (CryptographicException)
      {
        return false;
      }
    }

    /// <summary>
    /// There is one format only, so every string that can be decrypted is in the latest one.
    /// </summary>
    public static bool IsLatestEncryption(string text)
    {
      return CanDecryptString(text);
    }

    /// <summary>
    /// A null text is encrypted as the empty string.
    /// </summary>
    public static string EncryptText(string text)
    {
      return EncryptString(text ?? string.Empty);
    }

    public static string DecryptText(string encryptedText)
    {
      return DecryptString(encryptedText);
    }

    /// <summary>
    /// The key text of a licence: a keyed hash (HMAC-SHA256, Base64) of the licence data, so it can be
    /// checked but not turned back.
    /// </summary>
    public static string PM_Encrypt(string text)
    {
      if (text == null) throw new ArgumentNullException(nameof(text));

      using (HMACSHA256 hmac = new HMACSHA256(Key))
      {
        return Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(text)));
      }
    }
  }
}
