using System;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An image stored in the invoice layout itself; image elements refer to it by name.
    /// </summary>
    [Serializable]
    public class EmbeddedImage
    {
        [XmlAttribute]
        public string Name { get; set; }

        [XmlAttribute]
        public string MimeType { get; set; }

        [XmlAttribute]
        public double Width { get; set; }

        [XmlAttribute]
        public double Height { get; set; }

        public byte[] Data { get; set; }
    }
}
