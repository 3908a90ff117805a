using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A row of a table on the invoice layout, with one text per column.
    /// </summary>
    [Serializable]
    public class TableRow : INotifyPropertyChanged
    {
        private double height;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Height
        {
            get { return height; }
            set { height = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Height")); }
        }

        [XmlArray("Elements")]
        [XmlArrayItem("Text", Type = typeof(ReportText))]
        public ObservableCollection<ReportText> Elements { get; set; } = new ObservableCollection<ReportText>();
    }
}
