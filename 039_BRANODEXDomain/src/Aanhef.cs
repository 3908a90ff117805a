/*
 * Represents an Aanhef record with an ID and a Naam, plus six collections of related Persoon and
 * PmReportBasisConfiguratie objects. The constructor fills every collection with an empty
 * ObservableCollection. Each setter stores its value and passes its own name to the inherited
 * RaisePropertyChanged. Metadata caps Naam at 40 characters, and ToString shows Naam when it has
 * text.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Aanhef")]
    [MetadataType(typeof(Metadata))]
    public class Aanhef : EntityBase, IEntity
    {
        #region Fields

        private int _id;
        private string _naam;

        private ObservableCollection<Persoon> _personen;
        private ObservableCollection<PmReportBasisConfiguratie> _tblPmreports;
        private ObservableCollection<PmReportBasisConfiguratie> _tblPmreports1;
        private ObservableCollection<PmReportBasisConfiguratie> _tblPmreports2;
        private ObservableCollection<PmReportBasisConfiguratie> _tblPmreports3;
        private ObservableCollection<PmReportBasisConfiguratie> _tblPmreports4;

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Because the collections start empty, a new instance can be enumerated or added to at
        /// once. A collection only becomes null if a caller assigns null through its setter.
        /// </summary>
        public Aanhef()
        {
            Personen = new ObservableCollection<Persoon>();
            tblPMReports = new ObservableCollection<PmReportBasisConfiguratie>();
            tblPMReports1 = new ObservableCollection<PmReportBasisConfiguratie>();
            tblPMReports2 = new ObservableCollection<PmReportBasisConfiguratie>();
            tblPMReports3 = new ObservableCollection<PmReportBasisConfiguratie>();
            tblPMReports4 = new ObservableCollection<PmReportBasisConfiguratie>();
        }

        #endregion Constructors

        #region Properties

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        /// <summary>
        /// Replacing a collection raises a notification for this property. Adding or removing items
        /// only raises the collection's own change events, not this property's.
        /// </summary>
        public virtual ObservableCollection<Persoon> Personen
        {
            get { return _personen; }
            set
            {
                _personen = value;
                RaisePropertyChanged("Personen");
            }
        }

        /// <summary>
        /// The five tblPMReports collections hold the same element type and differ only by property
        /// name; nothing in this class links or fills them.
        /// </summary>
        public virtual ObservableCollection<PmReportBasisConfiguratie> tblPMReports
        {
            get { return _tblPmreports; }
            set
            {
                _tblPmreports = value;
                RaisePropertyChanged("tblPMReports");
            }
        }

        public virtual ObservableCollection<PmReportBasisConfiguratie> tblPMReports1
        {
            get { return _tblPmreports1; }
            set
            {
                _tblPmreports1 = value;
                RaisePropertyChanged("tblPMReports1");
            }
        }

        public virtual ObservableCollection<PmReportBasisConfiguratie> tblPMReports2
        {
            get { return _tblPmreports2; }
            set
            {
                _tblPmreports2 = value;
                RaisePropertyChanged("tblPMReports2");
            }
        }

        public virtual ObservableCollection<PmReportBasisConfiguratie> tblPMReports3
        {
            get { return _tblPmreports3; }
            set
            {
                _tblPmreports3 = value;
                RaisePropertyChanged("tblPMReports3");
            }
        }

        public virtual ObservableCollection<PmReportBasisConfiguratie> tblPMReports4
        {
            get { return _tblPmreports4; }
            set
            {
                _tblPmreports4 = value;
                RaisePropertyChanged("tblPMReports4");
            }
        }

        #endregion Properties
        public class Metadata
        {
            /// <summary>
            /// Naam may hold at most 40 characters. The error text is looked up under the
            /// StringLength key in the ValidationMessages resources.
            /// </summary>
            [StringLength(40, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Naam { get; set; }
        }
        /// <summary>
        /// Shows Naam, or falls back to the base string when Naam is null, empty or only
        /// whitespace.
        /// </summary>
        public override string ToString()
        {
            return string.IsNullOrWhiteSpace(Naam) ? base.ToString() : Naam;
        }

    }
}
