using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace BRANODEX.Services.Statistics
{
    public static class EncryptionServiceNew
    {

        private static readonly byte[] EncryptionKey = Encoding.ASCII.GetBytes("KEY_PLACEHOLDER!");
        // Blockgrootte moet 8 bytes zijn
        private static readonly byte[] EncryptionVector = Encoding.ASCII.GetBytes("IV_PLHLD");

        public static string EncryptText(string openText)
	    {
		    // Encryption configuration.
		    ICryptoTransform encryptor;
		    RC2CryptoServiceProvider encryptionProvider = new RC2CryptoServiceProvider();
		    encryptor = encryptionProvider.CreateEncryptor(EncryptionKey, EncryptionVector);

		    using (MemoryStream encrytedStream = new MemoryStream())
		    {
			    using (CryptoStream encryptStream = new CryptoStream(encrytedStream, encryptor, CryptoStreamMode.Write))
			    {
				    // Byte array with clear text data.
				    byte[] tekstBytes = Encoding.Unicode.GetBytes(openText);

				    // Schrijf de versleutelde bytes naar de CryptoStream
				    encryptStream.Write(tekstBytes, 0, tekstBytes.Length);
				    encryptStream.FlushFinalBlock();

				    // Read the encrypted bytes from the memory stream as Base64 encoded string.
				    return Convert.ToBase64String(encrytedStream.ToArray());
			    }
		    }
	    }

	    public static string DecryptText(string encryptedText)
	    {
		    // Return null when a null string is given.
		    if (encryptedText == null || encryptedText.Length < 1)
			    return null;

		    byte[] tekstBytes = Convert.FromBase64String(encryptedText); 
		    string tekst;

		    ICryptoTransform decryptor;
		    RC2CryptoServiceProvider decryptionProvider = new RC2CryptoServiceProvider();
		    decryptor = decryptionProvider.CreateDecryptor(EncryptionKey, EncryptionVector);

		    // Gebruik encrypted memory stream als invoer voor CryptoStream
		    using (MemoryStream encrytedStream = new MemoryStream(tekstBytes))
		    {
			    // Pas de encryptie toe met de CryptoStream	
			    using (CryptoStream encryptStream = new CryptoStream(encrytedStream, decryptor, CryptoStreamMode.Read))
			    {
				    // Lees de gedecodeerde bytes van de geeencrypteerde stream
				    // Bytes zijn gedecodeerd gedurende het lezen
				    List<byte> bytesList = new List<byte>();
				    int len;
				    do
				    {
					    len = encryptStream.ReadByte();
					    if (len != -1)
						    bytesList.Add(Convert.ToByte(len));
				    } while (len != -1);

				    // Geeft de ontcijferde tekst terug
				    return (Encoding.Unicode.GetString(bytesList.ToArray()));
			    }
		    }
	    }
    }
}
