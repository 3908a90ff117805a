using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A column of a table on the invoice layout (invoice lines, totals).
    /// </summary>
    [Serializable]
    public class TableColumn : INotifyPropertyChanged
    {
        private double width;
        private bool isVisible = true;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Width
        {
            get { return width; }
            set { width = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Width")); }
        }

        [XmlAttribute]
        [DefaultValue(true)]
        public bool IsVisible
        {
            get { return isVisible; }
            set { isVisible = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("IsVisible")); }
        }
    }
}
