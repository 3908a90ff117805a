/*
 * Converts between objects of type T and XML with XmlSerializer: from an XmlNode, to a string, and
 * back from a string, returning null when serializing or reading fails.
 */
using System.IO;
using System.Xml;
using System.Xml.Serialization;
namespace BRANODEX.Connect;

public class XmlService
{
    public static T ConvertNode<T>(XmlNode node) where T : class
    {
        MemoryStream stm = new MemoryStream();

        StreamWriter stw = new StreamWriter(stm);
        stw.Write(node.OuterXml);
        stw.Flush();

        // Rewinds the stream the writer just filled, so deserialization reads the node text from
        // its start.
        stm.Position = 0;

        try
        {
            XmlSerializer ser = new XmlSerializer(typeof(T));
            return (ser.Deserialize(stm) as T);
        }
        catch
        {
            return null;
        }
    }



    public static string SerializeXml<T>(T value) where T : class
    {
        // The serializer is built before the try, so an error creating it for T reaches the caller
        // instead of giving null.
        var ser = new XmlSerializer(typeof(T));

        using (TextWriter writer = new StringWriter())
        {
            try
            {

                ser.Serialize(writer, value);
                return writer.ToString();
            }
            catch
            {
                return null;
            }
        }
    }

    public static T DeserializeXml<T>(string xml) where T : class
    {
        var ser = new XmlSerializer(typeof(T));
        using (var reader = new StringReader(xml))
        {
            try
            {
                return (T)ser.Deserialize(reader);
            }
            catch
            {
                return null;
            }
        }
    }

}
