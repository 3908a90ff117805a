/*
 * Stores an image placed on a report: its size and the name of an embedded image go to XML
 * attributes, while the EmbeddedImage object itself is ignored by the serializer and only the name
 * is kept across a save.
 */
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [System.Serializable()]
    public class ReportImage : ReportElement
    {
        double width;
        double height;
        string embeddedImageName;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Width
        {
            get { return width; }
            set
            {
                width = value;
                RaisePropertyChanged("Width");
            }
        }

        [XmlAttribute]
        [DefaultValue(0)]
        public double Height
        {
            get { return height; }
            set
            {
                // Unlike Width, Height skips the assignment and notification when the value is
                // unchanged.
                if (height == value) return;

                height = value;
                RaisePropertyChanged("Height");
            }
        }

        [XmlAttribute]
        public string EmbeddedImageName
        {
            get { return embeddedImageName; }
            set
            {
                embeddedImageName = value;
                RaisePropertyChanged("EmbeddedImageName");
            }
        }

        [XmlIgnore]
        public EmbeddedImage EmbeddedImage { get; set; }
    }
}
