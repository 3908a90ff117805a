/*
 * Holds a report border's style, width and colour as XML attributes for XmlSerializer, and each
 * setter raises PropertyChanged for its own property name.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [Serializable()]
    public class ReportBorder : INotifyPropertyChanged
    {
        [XmlAttribute]
	    public BorderStyle Style
	    {
		    get { return style;}
		    set
		    {
                style = value;
                RaisePropertyChanged("Style");
		    }
	    }

        private BorderStyle style = BorderStyle.None;

        /// <summary>
        /// The DefaultValue attributes match the field initializers, so XmlSerializer leaves out a
        /// Width of 0 or a Color of "Black" when writing.
        /// </summary>
        [XmlAttribute, DefaultValue(0)]
        public double Width
        {
            get { return width; }
            set 
            { 
                width = value;
                RaisePropertyChanged("Width");
            }
        }

        private double width = 0;

        [XmlAttribute, DefaultValue("Black")]
        public string Color
        {
            get { return color; }
            set 
            { 
                color = value;
                RaisePropertyChanged("Color");
            }
        }

        private string color = "Black";



        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            // If there are no subscribers, nothing is raised.
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
