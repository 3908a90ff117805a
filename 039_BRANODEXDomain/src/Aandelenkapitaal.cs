/*
 * Holds the capital data for one RelatieID, split into four share groups named by the suffixes
 * Gewoon, Pref, CumPref and Prior. Each group has a label, a per-share value, a count and two
 * paid-in counts, and the class also carries a nominal flag and text. Every setter stores its
 * value, calls the private OnPropertyChanged, then passes its own name to the inherited
 * RaisePropertyChanged. OnPropertyChanged maps each group's inputs to that group's two read-only
 * Storting properties, which are recalculated on every read. Create builds an instance for a
 * RelatieID and fills the defaults through Reset.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Aandelenkapitaal")]
    [MetadataType(typeof(Metadata))]
    public class Aandelenkapitaal : EntityBase, IEntity
    {
        #region Fields

        /// <summary>
        /// Nullable types let an unset value stay null; the computed Storting properties below read
        /// a null count or value as 0.
        /// </summary>
        private int _id;
        private int? _relatieId;
        private string _aandeelGewoon;
        private double? _aandeelWaardeGewoon;
        private int? _aandeelAantalGewoon;
        private int? _aandeelGestortPer1Gewoon;
        private int? _aandeelGestortPer2Gewoon;
        private string _aandeelPref;
        private double? _aandeelWaardePref;
        private int? _aandeelAantalPref;
        private int? _aandeelGestortPer1Pref;
        private int? _aandeelGestortPer2Pref;
        private string _aandeelCumPref;
        private double? _aandeelWaardeCumPref;
        private int? _aandeelAantalCumPref;
        private int? _aandeelGestortPer1CumPref;
        private int? _aandeelGestortPer2CumPref;
        private string _aandeelPrior;
        private double? _aandeelWaardePrior;
        private int? _aandeelAantalPrior;
        private int? _aandeelGestortPer1Prior;
        private int? _aandeelGestortPer2Prior;
        /// <summary>
        /// IsNominaal and Nominaal belong to no share group: no computed property reads them and
        /// Reset does not set them.
        /// </summary>
        private bool? _isNominaal;
        private string _nominaal;

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Runs the empty OnInitialized hook, so every field keeps its default (0 for ID, null
        /// elsewhere) until Reset or the setters fill it.
        /// </summary>
        public Aandelenkapitaal()
        {
            OnInitialized();
        }

        #endregion Constructors

        #region Methods

        private void OnInitialized()
        {
        }

        /// <summary>
        /// Raises notifications for the two computed properties of the share group whose input
        /// changed. Any other name matches no case and raises nothing extra, such as ID, RelatieID,
        /// an Aantal property, IsNominaal or Nominaal. Setters call this before their own
        /// RaisePropertyChanged, so the derived notifications go out first.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                // Any Gewoon input, including the label, refreshes both Gewoon Storting values.
                // The three cases below follow the same pattern with their own suffix.
                case "AandeelGestortPer1Gewoon":
                case "AandeelGestortPer2Gewoon":
                case "AandeelGewoon":
                case "AandeelWaardeGewoon":
                    RaisePropertyChanged("AandeelStortingAantalGewoon");
                    RaisePropertyChanged("AandeelStortingWaardeGewoon");
                    break;

                case "AandeelGestortPer1Pref":
                case "AandeelGestortPer2Pref":
                case "AandeelPref":
                case "AandeelWaardePref":
                    RaisePropertyChanged("AandeelStortingAantalPref");
                    RaisePropertyChanged("AandeelStortingWaardePref");
                    break;

                case "AandeelGestortPer1CumPref":
                case "AandeelGestortPer2CumPref":
                case "AandeelCumPref":
                case "AandeelWaardeCumPref":
                    RaisePropertyChanged("AandeelStortingAantalCumPref");
                    RaisePropertyChanged("AandeelStortingWaardeCumPref");
                    break;

                case "AandeelGestortPer1Prior":
                case "AandeelGestortPer2Prior":
                case "AandeelPrior":
                case "AandeelWaardePrior":
                    RaisePropertyChanged("AandeelStortingAantalPrior");
                    RaisePropertyChanged("AandeelStortingWaardePrior");
                    break;
            }
        }

        #endregion Methods

        #region Properties

        /// <summary>
        /// Setters store the value without comparing it to the old one, so assigning the same value
        /// still raises notifications. Every setter in this class follows this pattern.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }

        public int? RelatieID
        {
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }

        public string AandeelGewoon
        {
            get { return _aandeelGewoon; }
            set
            {
                _aandeelGewoon = value;
                OnPropertyChanged("AandeelGewoon");
                RaisePropertyChanged("AandeelGewoon");
            }
        }

        public double? AandeelWaardeGewoon
        {
            get { return _aandeelWaardeGewoon; }
            set
            {
                _aandeelWaardeGewoon = value;
                OnPropertyChanged("AandeelWaardeGewoon");
                RaisePropertyChanged("AandeelWaardeGewoon");
            }
        }

        public int? AandeelAantalGewoon
        {
            get { return _aandeelAantalGewoon; }
            set
            {
                _aandeelAantalGewoon = value;
                OnPropertyChanged("AandeelAantalGewoon");
                RaisePropertyChanged("AandeelAantalGewoon");
            }
        }

        public int? AandeelGestortPer1Gewoon
        {
            get { return _aandeelGestortPer1Gewoon; }
            set
            {
                _aandeelGestortPer1Gewoon = value;
                OnPropertyChanged("AandeelGestortPer1Gewoon");
                RaisePropertyChanged("AandeelGestortPer1Gewoon");
            }
        }

        public int? AandeelGestortPer2Gewoon
        {
            get { return _aandeelGestortPer2Gewoon; }
            set
            {
                _aandeelGestortPer2Gewoon = value;
                OnPropertyChanged("AandeelGestortPer2Gewoon");
                RaisePropertyChanged("AandeelGestortPer2Gewoon");
            }
        }

        public string AandeelPref
        {
            get { return _aandeelPref; }
            set
            {
                _aandeelPref = value;
                OnPropertyChanged("AandeelPref");
                RaisePropertyChanged("AandeelPref");
            }
        }

        public double? AandeelWaardePref
        {
            get { return _aandeelWaardePref; }
            set
            {
                _aandeelWaardePref = value;
                OnPropertyChanged("AandeelWaardePref");
                RaisePropertyChanged("AandeelWaardePref");
            }
        }

        public int? AandeelAantalPref
        {
            get { return _aandeelAantalPref; }
            set
            {
                _aandeelAantalPref = value;
                OnPropertyChanged("AandeelAantalPref");
                RaisePropertyChanged("AandeelAantalPref");
            }
        }

        public int? AandeelGestortPer1Pref
        {
            get { return _aandeelGestortPer1Pref; }
            set
            {
                _aandeelGestortPer1Pref = value;
                OnPropertyChanged("AandeelGestortPer1Pref");
                RaisePropertyChanged("AandeelGestortPer1Pref");
            }
        }

        public int? AandeelGestortPer2Pref
        {
            get { return _aandeelGestortPer2Pref; }
            set
            {
                _aandeelGestortPer2Pref = value;
                OnPropertyChanged("AandeelGestortPer2Pref");
                RaisePropertyChanged("AandeelGestortPer2Pref");
            }
        }

        public string AandeelCumPref
        {
            get { return _aandeelCumPref; }
            set
            {
                _aandeelCumPref = value;
                OnPropertyChanged("AandeelCumPref");
                RaisePropertyChanged("AandeelCumPref");
            }
        }

        public double? AandeelWaardeCumPref
        {
            get { return _aandeelWaardeCumPref; }
            set
            {
                _aandeelWaardeCumPref = value;
                OnPropertyChanged("AandeelWaardeCumPref");
                RaisePropertyChanged("AandeelWaardeCumPref");
            }
        }

        public int? AandeelAantalCumPref
        {
            get { return _aandeelAantalCumPref; }
            set
            {
                _aandeelAantalCumPref = value;
                OnPropertyChanged("AandeelAantalCumPref");
                RaisePropertyChanged("AandeelAantalCumPref");
            }
        }

        public int? AandeelGestortPer1CumPref
        {
            get { return _aandeelGestortPer1CumPref; }
            set
            {
                _aandeelGestortPer1CumPref = value;
                OnPropertyChanged("AandeelGestortPer1CumPref");
                RaisePropertyChanged("AandeelGestortPer1CumPref");
            }
        }

        public int? AandeelGestortPer2CumPref
        {
            get { return _aandeelGestortPer2CumPref; }
            set
            {
                _aandeelGestortPer2CumPref = value;
                OnPropertyChanged("AandeelGestortPer2CumPref");
                RaisePropertyChanged("AandeelGestortPer2CumPref");
            }
        }

        public string AandeelPrior
        {
            get { return _aandeelPrior; }
            set
            {
                _aandeelPrior = value;
                OnPropertyChanged("AandeelPrior");
                RaisePropertyChanged("AandeelPrior");
            }
        }

        public double? AandeelWaardePrior
        {
            get { return _aandeelWaardePrior; }
            set
            {
                _aandeelWaardePrior = value;
                OnPropertyChanged("AandeelWaardePrior");
                RaisePropertyChanged("AandeelWaardePrior");
            }
        }

        public int? AandeelAantalPrior
        {
            get { return _aandeelAantalPrior; }
            set
            {
                _aandeelAantalPrior = value;
                OnPropertyChanged("AandeelAantalPrior");
                RaisePropertyChanged("AandeelAantalPrior");
            }
        }

        public int? AandeelGestortPer1Prior
        {
            get { return _aandeelGestortPer1Prior; }
            set
            {
                _aandeelGestortPer1Prior = value;
                OnPropertyChanged("AandeelGestortPer1Prior");
                RaisePropertyChanged("AandeelGestortPer1Prior");
            }
        }

        public int? AandeelGestortPer2Prior
        {
            get { return _aandeelGestortPer2Prior; }
            set
            {
                _aandeelGestortPer2Prior = value;
                OnPropertyChanged("AandeelGestortPer2Prior");
                RaisePropertyChanged("AandeelGestortPer2Prior");
            }
        }

        public bool? IsNominaal
        {
            get { return _isNominaal; }
            set
            {
                _isNominaal = value;
                OnPropertyChanged("IsNominaal");
                RaisePropertyChanged("IsNominaal");
            }
        }

        public string Nominaal
        {
            get { return _nominaal; }
            set
            {
                _nominaal = value;
                OnPropertyChanged("Nominaal");
                RaisePropertyChanged("Nominaal");
            }
        }

        /// <summary>
        /// Paid-in count is the first count minus the second, with null read as 0. Example: Per1 =
        /// 100 and Per2 = 40 give 60. With Per1 null and Per2 = 40 the result is -40, so negative
        /// values can occur. The value is never stored.
        /// </summary>
        public int AandeelStortingAantalGewoon
        {
            get { return (AandeelGestortPer1Gewoon ?? 0) - (AandeelGestortPer2Gewoon ?? 0); }
        }

        /// <summary>
        /// Count times per-share value, with a null value read as 0. Example: a count of 60 and
        /// AandeelWaardeGewoon = 2.5 give 150.0. A null value gives 0.0 whatever the count.
        /// </summary>
        public double AandeelStortingWaardeGewoon
        {
            get { return AandeelStortingAantalGewoon * (AandeelWaardeGewoon ?? 0); }
        }

        /// <summary>
        /// Same rule as the Gewoon pair. Its notifications come only from the Pref case in
        /// OnPropertyChanged, so any new input to this calculation must also be added to that case.
        /// </summary>
        public int AandeelStortingAantalPref
        {
            get { return (AandeelGestortPer1Pref ?? 0) - (AandeelGestortPer2Pref ?? 0); }
        }

        public double AandeelStortingWaardePref
        {
            get { return AandeelStortingAantalPref * (AandeelWaardePref ?? 0); }
        }

        /// <summary>
        /// CumPref and Prior repeat the subtraction and multiplication with their own fields, and
        /// each relies on its matching case in OnPropertyChanged for change notifications.
        /// </summary>
        public int AandeelStortingAantalCumPref
        {
            get { return (AandeelGestortPer1CumPref ?? 0) - (AandeelGestortPer2CumPref ?? 0); }
        }

        public double AandeelStortingWaardeCumPref
        {
            get { return AandeelStortingAantalCumPref * (AandeelWaardeCumPref ?? 0); }
        }

        public int AandeelStortingAantalPrior
        {
            get { return (AandeelGestortPer1Prior ?? 0) - (AandeelGestortPer2Prior ?? 0); }
        }

        public double AandeelStortingWaardePrior
        {
            get { return AandeelStortingAantalPrior * (AandeelWaardePrior ?? 0); }
        }

        /// <summary>
        /// Sets each group's label to its default text and sets its value, count and both paid-in
        /// counts to 0, so every computed Storting property then reads 0. ID, RelatieID, IsNominaal
        /// and Nominaal are left as they are. Each assignment goes through its setter, so every
        /// change raises its own notifications plus the derived ones.
        /// </summary>
        public void Reset()
        {
            AandeelGewoon = "Gewone aandelen";
            AandeelWaardeGewoon = 0;
            AandeelAantalGewoon = 0;
            AandeelGestortPer1Gewoon = 0;
            AandeelGestortPer2Gewoon = 0;

            AandeelPref = "Preferente aandelen";
            AandeelWaardePref = 0;
            AandeelAantalPref = 0;
            AandeelGestortPer1Pref = 0;
            AandeelGestortPer2Pref = 0;

            AandeelCumPref = "Cumulatief preferente aandelen";
            AandeelWaardeCumPref = 0;
            AandeelAantalCumPref = 0;
            AandeelGestortPer1CumPref = 0;
            AandeelGestortPer2CumPref = 0;

            AandeelPrior = "Prioriteitsaandelen";
            AandeelWaardePrior = 0;
            AandeelAantalPrior = 0;
            AandeelGestortPer1Prior = 0;
            AandeelGestortPer2Prior = 0;
        }

        /// <summary>
        /// The object initializer sets RelatieID after the constructor has run. Reset then replaces
        /// the nulls in the share fields with labels and zeros, while IsNominaal and Nominaal stay
        /// null.
        /// </summary>
        public static Aandelenkapitaal Create(int relatieID)
        {
            var aandelenkapitaal = new Aandelenkapitaal()
            {
                RelatieID = relatieID
            };
            aandelenkapitaal.Reset();
            return aandelenkapitaal;
        }

        #endregion Properties
        /// <summary>
        /// The MetadataType attribute on the class points here. It declares no members, so it adds
        /// no validation or display attributes to these properties.
        /// </summary>
        public class Metadata
        {
        }
        /// <summary>
        /// Returns base.ToString() unchanged, unlike the sibling entities in this document, which
        /// show their Naam.
        /// </summary>
        public override string ToString()
        {
            return base.ToString();
        }
    }
}
