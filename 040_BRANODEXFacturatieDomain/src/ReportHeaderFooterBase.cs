using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The header or footer band of an invoice layout: its elements, its height and the pages it
    /// is printed on.
    /// </summary>
    [Serializable]
    public abstract class ReportHeaderFooterBase : INotifyPropertyChanged
    {
        private double height;
        private bool isVisible = true;
        private bool printOnFirstPage = true;
        private bool printOnLastPage = true;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Height
        {
            get { return height; }
            set { height = value; RaisePropertyChanged("Height"); }
        }

        [XmlAttribute]
        [DefaultValue(true)]
        public bool IsVisible
        {
            get { return isVisible; }
            set { isVisible = value; RaisePropertyChanged("IsVisible"); }
        }

        [XmlAttribute]
        [DefaultValue(true)]
        public bool PrintOnFirstPage
        {
            get { return printOnFirstPage; }
            set { printOnFirstPage = value; RaisePropertyChanged("PrintOnFirstPage"); }
        }

        [XmlAttribute]
        [DefaultValue(true)]
        public bool PrintOnLastPage
        {
            get { return printOnLastPage; }
            set { printOnLastPage = value; RaisePropertyChanged("PrintOnLastPage"); }
        }

        [XmlArray("Elements")]
        [XmlArrayItem("Text", Type = typeof(ReportText))]
        [XmlArrayItem("Image", Type = typeof(ReportImage))]
        [XmlArrayItem("Line", Type = typeof(ReportLine))]
        [XmlArrayItem("Rectangle", Type = typeof(ReportRectangle))]
        [XmlArrayItem("VerticalLine", Type = typeof(ReportVerticalLine))]
        public ObservableCollection<ReportElement> Elements { get; set; } = new ObservableCollection<ReportElement>();

        /// <summary>
        /// A deep copy, made through the same XML as the layout is stored in.
        /// </summary>
        public ReportHeaderFooterBase Clone()
        {
            var serializer = new XmlSerializer(GetType());
            using (var writer = new StringWriter())
            {
                serializer.Serialize(writer, this);
                using (var reader = new StringReader(writer.ToString()))
                    return (ReportHeaderFooterBase)serializer.Deserialize(reader);
            }
        }

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
