using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An element placed on an invoice layout (text, image, line, table, ...), serialized as XML
    /// with its position in attributes.
    /// </summary>
    [Serializable]
    public abstract class ReportElement : INotifyPropertyChanged
    {
        private double left;
        private double top;
        private bool isVisible = true;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Left
        {
            get { return left; }
            set
            {
                left = value;
                RaisePropertyChanged("Left");
            }
        }

        [XmlAttribute]
        [DefaultValue(0)]
        public double Top
        {
            get { return top; }
            set
            {
                top = value;
                RaisePropertyChanged("Top");
            }
        }

        [XmlAttribute]
        [DefaultValue(true)]
        public bool IsVisible
        {
            get { return isVisible; }
            set
            {
                isVisible = value;
                RaisePropertyChanged("IsVisible");
            }
        }

        /// <summary>
        /// Place of the element in a table (row and visible column); set when the table is read,
        /// not stored in the layout.
        /// </summary>
        [XmlIgnore]
        public int RowIndex { get; set; }

        /// <summary>
        /// Selected in the designer; not stored.
        /// </summary>
        [XmlIgnore]
        public bool IsSelected { get; set; }

        [XmlIgnore]
        public int ColumnIndex { get; set; }

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Called once the layout is read from XML, so an element can restore what the XML does
        /// not hold.
        /// </summary>
        public virtual void OnDeserialized(FactuurReportBase factuurReportBase)
        {
        }
    }
}
