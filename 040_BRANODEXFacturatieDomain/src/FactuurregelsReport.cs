/*
 * Holds the layout of a report element made of one RelatiegroepReport plus collections of
 * FactuurgroepReports and FactuurniveauReports. Its size and column-header flag are saved as XML
 * attributes. IsRelatiegroepering, FactuurgroepniveauID and FactuurniveauID are not serialized:
 * OnDeserialized copies them from the owning FactuurReportBase. The two ID values then pick the
 * current report from each collection. Font reads come from the current niveau report, while font
 * writes go out to the child reports.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [System.Serializable()]
    public class FactuurregelsReport : ReportElement, IReportFont
    {
        double width;
        double height;
        bool isRelatiegroepering;
        int factuurgroepniveauID;
        int factuurniveauID;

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
                height = value;
                RaisePropertyChanged("Height");
            }
        }

        [XmlIgnore]
        public bool IsRelatiegroepering
        {
            get { return isRelatiegroepering; }
            set
            {
                isRelatiegroepering = value;
                RaisePropertyChanged("IsRelatiegroepering");
            }
        }

        [XmlIgnore]
        public int FactuurgroepniveauID
        {
            get { return factuurgroepniveauID; }
            set
            {
                factuurgroepniveauID = value;
                // Raised along with the ID change because CurrentFactuurgroepReport is computed
                // from this ID and has no setter of its own to notify bound views.
                RaisePropertyChanged("CurrentFactuurgroepReport");
                RaisePropertyChanged("FactuurgroepniveauID");
            }
        }

        [XmlIgnore]
        public int FactuurniveauID
        {
            get { return factuurniveauID; }
            set
            {
                factuurniveauID = value;
                // CurrentFactuurniveauReport is derived from this ID, so views bound to it must be
                // told to refresh when the ID changes.
                RaisePropertyChanged("CurrentFactuurniveauReport");
                RaisePropertyChanged("FactuurniveauID");
            }
        }

        /// <summary>
        /// Starts as true, so XML without this attribute leaves the header visible; with no
        /// DefaultValue attribute the value is written on every save.
        /// </summary>
        private bool isColumnHeaderVisible = true;
        [XmlAttribute]
        public bool IsColumnHeaderVisible
        {
            get { return this.isColumnHeaderVisible; }
            set 
            {
                this.isColumnHeaderVisible = value;
                this.RaisePropertyChanged("IsColumnHeaderVisible");
            }
        }


        [XmlIgnore]
        public FactuurniveauReport CurrentFactuurniveauReport
        {
            get
            {
                if (this.FactuurniveauReports == null) return null;

                // SingleOrDefault gives null when no report has the ID and throws when two or more
                // share it, so IDs must be unique within the collection.
                return this.FactuurniveauReports.SingleOrDefault(r => r.FactuurniveauID == FactuurniveauID);
            }
        }

        public RelatiegroepReport RelatiegroepReport { get; set; }

        [XmlArray("FactuurgroepReports")]
        [XmlArrayItem("FactuurgroepReport", Type = typeof(FactuurgroepReport))]
        public ObservableCollection<FactuurgroepReport> FactuurgroepReports { get; set; }

        [XmlIgnore]
        public FactuurgroepReport CurrentFactuurgroepReport
        {
            get
            {
                if (this.FactuurgroepReports == null) return null;

                return this.FactuurgroepReports.SingleOrDefault(f => f.FactuurgroepniveauID == FactuurgroepniveauID);
            }
        }

        [XmlArray("FactuurniveauReports")]
        [XmlArrayItem("FactuurniveauReport", Type = typeof(FactuurniveauReport))]
        public ObservableCollection<FactuurniveauReport> FactuurniveauReports { get; set; }

        public override void OnDeserialized(FactuurReportBase factuurReportBase)
        {
            // Assigned through the properties rather than the fields so that the change
            // notifications, including those for the Current properties, fire after loading.
            this.IsRelatiegroepering = factuurReportBase.IsRelatiegroepering;
            this.FactuurgroepniveauID = factuurReportBase.FactuurgroepniveauID;
            this.FactuurniveauID = factuurReportBase.FactuurniveauID;
            // The children get this instance only after the three values above are set, so they
            // see the final selection; the collection must be non-null here, and only the niveau
            // reports receive this call.
            foreach (var f in this.FactuurniveauReports)
            {
                f.OnDeserialized(this);
            }
        }

        public ReportFont GetFont()
        {
            // Needs CurrentFactuurniveauReport to match exactly one report; the font returned is
            // that report's, while SetFont writes to all children.
            return this.CurrentFactuurniveauReport.GetFont();
        }

        public void SetFont(ReportFont font)
        {
            this.RelatiegroepReport.SetFont(font);
            // ToList makes a List so ForEach can be used; every groep and niveau report gets the
            // same font, not only the current ones.
            this.FactuurgroepReports.ToList().ForEach(f => f.SetFont(font));
            this.FactuurniveauReports.ToList().ForEach(f => f.SetFont(font));
        }

        public ReportFont GetHeaderFont()
        {
            return CurrentFactuurniveauReport.GetHeaderFont();
        }

        public void SetHeaderFont(ReportFont font)
        {
            // Header and regels fonts are set only on the niveau reports, so these setters leave
            // RelatiegroepReport and the groep reports untouched.
            this.FactuurniveauReports.ToList().ForEach(f => f.SetHeaderFont(font));
        }

        public ReportFont GetRegelsFont()
        {
            return CurrentFactuurniveauReport.GetRegelsFont();
        }

        public void SetRegelsFont(ReportFont font)
        {
            this.FactuurniveauReports.ToList().ForEach(f => f.SetRegelsFont(font));
        }
    }
}
