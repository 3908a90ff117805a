/*
 * Builds and reads the encrypted tokens exchanged with the statistics service. Each create method
 * wraps a usage record, the server time token and the sender's Description in a token envelope. It
 * XML-serializes the envelope with XmlService and encrypts the text with EncryptionServiceNew, and
 * decryptToken undoes these steps in reverse order. The two validation helpers check a sender
 * either by enum name or by Description.
 */
using System;
using System.Text;
using System.Security.Cryptography;
using BRANODEX.Configuration;

namespace BRANODEX.Services.Statistics
{
    public static class TokenService
    {
        /************************************************/
        #region authenticatie methods
        /************************************************/
        public static string CreateTokenRecordModuleUsage(ServiceRecordModuleUsageRecord usageRecord, StatisticsSenderAthentication senderAthentication, string serverTimeToken)
        {
            // SenderIdentification gets the member's Description text, or its name when it has
            // none.
            StatisticsTokenRecordModuleUsage token = new StatisticsTokenRecordModuleUsage()
            {
                ServerTimeToken = serverTimeToken,
                ClassicMdeRecord = usageRecord,
                SenderIdentification = senderAthentication.DescriptionAttr()
            };
            return encryptToken<StatisticsTokenRecordModuleUsage>(token);
        }
        public static string CreateTokenBbUsage(serviceBbUsageRecord usageRecord, StatisticsSenderAthentication senderAuth, string ServerTimeToken)
        {
            StatisticsTokenBbUsage token = new StatisticsTokenBbUsage()
            {
                ServerTimeToken = ServerTimeToken,
                BbUsageRecord = usageRecord,
                SenderIdentification = senderAuth.DescriptionAttr()
            };
            return encryptToken<StatisticsTokenBbUsage>(token);
        }
        public static string CreateTokenUdateManUsage(serviceUpdateManagerUsageRecord usageRecord, StatisticsSenderAthentication senderAuth, string ServerTimeToken)
        {
            StatisticsTokenPmUdateManager token = new StatisticsTokenPmUdateManager()
            {
                ServerTimeToken = ServerTimeToken,
                PmUpdateManagerUsageRecord = usageRecord,
                SenderIdentification = senderAuth.DescriptionAttr()
            };
            return encryptToken<StatisticsTokenPmUdateManager>(token);
        }
        public static bool validateGetTimeTokenRequest(string token)
        {
            bool retVal = false;
            // Expects Base64 of a UTF-8 enum name, as getServerTimeToken builds it; text that is
            // not valid Base64 makes FromBase64String throw.
            byte[] newBytes = Convert.FromBase64String(token);
            string senderAuth = System.Text.Encoding.UTF8.GetString(newBytes);

            var Authentications = Enum.GetNames(typeof(StatisticsSenderAthentication));
            // The comparison is exact and case-sensitive: "PmUpdateManager" passes but
            // "pmupdatemanager" does not, and "None" also passes because it is a member name.
            foreach (string sAuth in Authentications)
            {
                if (senderAuth == sAuth)
                {
                    return true;
                }
            }
            return retVal;
        }
        /**********************************************/

        public static T decryptToken<T>(string strToken) where T : class 
        {
            // Reverses encryptToken by first decrypting back to XML text and then deserializing;
            // XML that does not fit T comes back as null from DeserializeXml.
            strToken = EncryptionServiceNew.DecryptText(strToken);
            T token = Activator.CreateInstance<T>();
            return (XmlService.DeserializeXml<T>(strToken));
        }

        private static string encryptToken<T>(T token) where T : class
        {
            // Serialization comes first, then EncryptText applies RC2 with the class's fixed key
            // and IV and Base64-encodes the ciphertext.
            string strToken = XmlService.SerializeXml<T>(token);
            strToken = EncryptionServiceNew.EncryptText(strToken);
            return strToken;
        }
        /// <summary>
        /// Returns the first member whose Description equals strAuth, or None when nothing matches.
        /// An empty string also gives None, because None comes first and its Description is empty.
        /// "Client" matches Client through the name fallback.
        /// </summary>
        public static StatisticsSenderAthentication IsValidSenderAuth(string strAuth)
        {
            StatisticsSenderAthentication Auth = StatisticsSenderAthentication.None;
            foreach (var itm in Enum.GetValues(typeof(StatisticsSenderAthentication)))
            {
                if ( (itm as Enum).DescriptionAttr() == strAuth )
                {
                    Auth = (StatisticsSenderAthentication)itm;
                    break;
                }
            }
            return Auth;
        }
        #endregion
    }
}
