using System;
using System.Text;
using System.Security.Cryptography;

namespace BRANODEX.Webservice.Base
{
  public static class EncryptDecryptProvider
  {
    public static String Crypt(String original, Boolean EncryptIt)
    {
      TripleDESCryptoServiceProvider DES;
      Byte[] data;
      // set the private key
      String sKey = "CRYPT_KEY_PLACEHOLDER";
      String EncDec = "";

      MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider();
      data = md5.ComputeHash(Encoding.ASCII.GetBytes(sKey));
      DES = new TripleDESCryptoServiceProvider();
      // assign the compute hash information to the key property
      // as an array of bytes
      DES.Key = data;
      DES.Mode = CipherMode.ECB;

      try
      {
        if (EncryptIt)
        {
          // encode the string into an array of bytes.
          data = Encoding.ASCII.GetBytes(original);
          EncDec = Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(
            data, 0, data.Length));
        }
        else
        {
          // decode the base64 encoded string into an array of bytes 
          data = Convert.FromBase64String(original);
          EncDec = Encoding.ASCII.GetString(DES.CreateDecryptor().TransformFinalBlock(
            data, 0, data.Length));
        }
      }
      catch (Exception e)
      {
        String msg = e.Message;
      }
      return EncDec;


    }
  }
}
