/*
 * Converts mapping lists to and from XML with XmlSerializer: reading takes a stream, and writing
 * returns the serialized bytes.
 */
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using System.IO;
using System.Xml.Schema;

namespace BB_Library
{
    public class RgsCodeBridgeCodeMappingService
    {
        public List<RgsCodeBridgeCodeMapping> ReadFromXml(Stream stream)
        {
            // A new serializer is built on each call, and the input must have the shape
            // XmlSerializer writes for this list type.
            XmlSerializer serializer = new XmlSerializer(typeof(List<RgsCodeBridgeCodeMapping>));
            return (List<RgsCodeBridgeCodeMapping>)serializer.Deserialize(stream);

        }

        public byte[] WriteToXml(List<RgsCodeBridgeCodeMapping> rgsCodeBridgeCodeMappings)
        {
            XmlSerializer serializer = new XmlSerializer(typeof(List<RgsCodeBridgeCodeMapping>));


            MemoryStream stream = new MemoryStream();
            serializer.Serialize(stream, rgsCodeBridgeCodeMappings);
            // ToArray returns all written bytes regardless of the stream's current position.
            return stream.ToArray();
        }


    }
}
