/*
 * XmlSerializer wrappers turn objects into XML strings and back, and one of them reads an
 * XmlNode's outer XML as an object. Errors during serializing or deserializing come back as null
 * rather than as exceptions.
 */
using System.Xml;
using System.IO;
using System.Xml.Serialization;

namespace BRANODEX.Services.Statistics
{
    public class XmlService
    {
        public static T ConvertNode<T>(XmlNode node) where T : class
        {
            // The node text is written with StreamWriter's default UTF-8 encoding, and the stream
            // is rewound to 0 so the serializer reads from the start.
            MemoryStream stm = new MemoryStream();

            StreamWriter stw = new StreamWriter(stm);
            stw.Write(node.OuterXml);
            stw.Flush();

            stm.Position = 0;

            try
            {
                XmlSerializer ser = new System.Xml.Serialization.XmlSerializer(typeof(T));
                return (ser.Deserialize(stm) as T);
            }
            catch
            {
                return null;
            }
        }
        public static string SerializeXml<T>(T value) where T : class
        {
            XmlSerializer serializer = new XmlSerializer(typeof(T));
            // A StringWriter reports UTF-16 as its encoding, so the XML header declares utf-16
            // even though the result is a .NET string.
            using (StringWriter stringWriter = new StringWriter())
            {
                try
                {
                    serializer.Serialize(stringWriter, value);
                    return stringWriter.ToString();
                }
                catch
                {
                    return null;
                }
            }
        }

        public static T DeserializeXml<T>(string xml) where T : class
        {
            XmlSerializer serializer = new XmlSerializer(typeof(T));
            using (StringReader stringReader = new StringReader(xml))
            {
                try
                {
                    return (T)serializer.Deserialize(stringReader);
                }
                catch
                {
                    return null;
                }
            }
        }

    }
}
