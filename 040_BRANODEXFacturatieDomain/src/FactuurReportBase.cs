using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// One page layout of an invoice template (the invoice or its specification): margins,
    /// header, footer, the elements in between and the images they show.
    /// </summary>
    [Serializable]
    public class FactuurReportBase : INotifyPropertyChanged
    {
        private double marginLeft;
        private double marginTop;
        private double marginRight;
        private double marginBottom;
        private bool isRelatiegroepering;
        private int factuurgroepniveauID;
        private int factuurniveauID;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        public double MarginLeft
        {
            get { return marginLeft; }
            set { marginLeft = value; RaisePropertyChanged("MarginLeft"); }
        }

        [XmlAttribute]
        public double MarginTop
        {
            get { return marginTop; }
            set { marginTop = value; RaisePropertyChanged("MarginTop"); }
        }

        [XmlAttribute]
        public double MarginRight
        {
            get { return marginRight; }
            set { marginRight = value; RaisePropertyChanged("MarginRight"); }
        }

        [XmlAttribute]
        public double MarginBottom
        {
            get { return marginBottom; }
            set { marginBottom = value; RaisePropertyChanged("MarginBottom"); }
        }

        /// <summary>
        /// Grouping of the invoice lines (per relation, per group, per level) that this layout is
        /// used with; set by the invoice, not stored.
        /// </summary>
        [XmlIgnore]
        public bool IsRelatiegroepering
        {
            get { return isRelatiegroepering; }
            set { isRelatiegroepering = value; RaisePropertyChanged("IsRelatiegroepering"); }
        }

        [XmlIgnore]
        public int FactuurgroepniveauID
        {
            get { return factuurgroepniveauID; }
            set { factuurgroepniveauID = value; RaisePropertyChanged("FactuurgroepniveauID"); }
        }

        [XmlIgnore]
        public int FactuurniveauID
        {
            get { return factuurniveauID; }
            set { factuurniveauID = value; RaisePropertyChanged("FactuurniveauID"); }
        }

        public ReportHeader ReportHeader { get; set; } = new ReportHeader();

        public ReportFooter ReportFooter { get; set; } = new ReportFooter();

        [XmlArray("Elements")]
        [XmlArrayItem("Text", Type = typeof(ReportText))]
        [XmlArrayItem("Relatiegroep", Type = typeof(RelatiegroepReport))]
        [XmlArrayItem("Image", Type = typeof(ReportImage))]
        [XmlArrayItem("Line", Type = typeof(ReportLine))]
        [XmlArrayItem("Rectangle", Type = typeof(ReportRectangle))]
        [XmlArrayItem("VerticalLine", Type = typeof(ReportVerticalLine))]
        [XmlArrayItem("Factuurregels", Type = typeof(FactuurregelsReport))]
        [XmlArrayItem("Factuurtotaal", Type = typeof(FactuurtotaalReport))]
        public ObservableCollection<ReportElement> Elements { get; set; } = new ObservableCollection<ReportElement>();

        [XmlArray("EmbeddedImages")]
        [XmlArrayItem("EmbeddedImage", Type = typeof(EmbeddedImage))]
        public ObservableCollection<EmbeddedImage> EmbeddedImages { get; set; } = new ObservableCollection<EmbeddedImage>();

        /// <summary>
        /// The template this layout belongs to; set when the template is read.
        /// </summary>
        [XmlIgnore]
        public ReportDefinition ReportDefinition { get; set; }

        /// <summary>
        /// True for the layout of the specification, false for the invoice itself.
        /// </summary>
        [XmlIgnore]
        public bool IsSpecificatie => ReportDefinition != null && ReportDefinition.FactuurspecificatieReport == this;

        /// <summary>
        /// Restores what the XML does not hold: the link to the template, the images of the image
        /// elements by name, and what each element derives from this layout.
        /// </summary>
        public void OnDeserialized(ReportDefinition reportDefinition)
        {
            ReportDefinition = reportDefinition;
            foreach (var element in GetAllElements())
            {
                if (element is ReportImage image)
                    image.EmbeddedImage = EmbeddedImages.FirstOrDefault(i => i.Name == image.EmbeddedImageName);
                element.OnDeserialized(this);
            }
        }

        /// <summary>
        /// The elements of the header, the footer and the body, in that order.
        /// </summary>
        public IEnumerable<ReportElement> GetAllElements()
        {
            var bands = new[] { ReportHeader?.Elements, ReportFooter?.Elements, Elements };
            return bands.Where(b => b != null).SelectMany(b => b);
        }

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
