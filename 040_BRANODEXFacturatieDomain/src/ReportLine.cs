/*
 * Stores a line element's width, thickness and color for XML persistence, raising a change
 * notification on every set.
 */
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [System.Serializable()]
    public class ReportLine : ReportElement
    {
        double width;
        int thickness;
        /// <summary>
        /// The field default and DefaultValue both say Black, so XmlSerializer omits the attribute
        /// for black lines and the initializer restores it on load.
        /// </summary>
        string color = "Black";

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

        /// <summary>
        /// Without XmlAttribute, Thickness is written as a child element rather than as an
        /// attribute.
        /// </summary>
        public int Thickness
        {
            get { return thickness; }
            set
            {
                thickness = value;
                RaisePropertyChanged("Thickness");
            }
        }

        [DefaultValue("Black")]
        [XmlAttribute]
        public string Color
        {
            get { return color; }
            set
            {
                color = value;
                RaisePropertyChanged("Color");
            }
        }
    }
}
