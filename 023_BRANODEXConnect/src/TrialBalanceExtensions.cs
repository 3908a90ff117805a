/*
 * Writes a TrialBalance to an XML file with XmlSerializer, after rejecting a null balance or an
 * empty path.
 */
using System;
using System.IO;
using System.Text;
using System.Xml.Serialization;

namespace BRANODEX.Connect
{
    public static class TrialBalanceExtensions
    {
        public static void SerializeToXmlFile(this TrialBalance trialBalance, string path)
        {
            if (trialBalance == null)
            {
                throw new ArgumentNullException(nameof(trialBalance));
            }
            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentNullException(nameof(path));
            }

            var serializer = new XmlSerializer(typeof(TrialBalance));

            // FileMode.Create overwrites an existing file. Encoding.UTF8 writes a byte order mark
            // at the start.
            using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write))
            using (var sw = new StreamWriter(fs, Encoding.UTF8))
            {
                serializer.Serialize(sw, trialBalance);
            }
        }
    }
}
