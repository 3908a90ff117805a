/*
 * Holds a tax office record as flat data. It has an optional Inspectiecode, a Soort, Naam,
 * Bezoekadres, Postadres, Postcode, Plaats, Telefoonnummer, Faxnummer, the IB and VPB values, an
 * IsVervallen flag and a key to a Relatie. The addresses are plain strings rather than Adres
 * entities, so none of the Adres formatting, validation or comparison helpers apply to them. Each
 * setter stores its value and raises a change notification for its own name only, and no property
 * is derived from another.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;

    /// <summary>
    /// Carries no DisplayName or MetadataType attribute, so no data-annotation rules apply to its
    /// properties. It also does not override ToString, so its display text comes from the base
    /// class.
    /// </summary>
    public class Belastingdienst : EntityBase, IEntity
    {
        #region Fields
        private int _id;
        private int? _inspectiecode;
        private string _soort;
        private string _naam;
        private string _bezoekadres;
        private string _postadres;
        private string _postcode;
        private string _plaats;
        private string _telefoonnummer;
        private string _faxnummer;
        private string _ib;
        private string _vpb;
        private int _relatieId;
        private bool _isVervallen;
        private Relatie _relatie;
        #endregion Fields

        #region Constructors

        public Belastingdienst()
        {
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Primaire sleutel
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Nullable, so a record may have no Inspectiecode. The string fields that follow accept
        /// null as well.
        /// </summary>
        public int? Inspectiecode
        {
            get { return _inspectiecode; }
            set
            {
                _inspectiecode = value;
                this.RaisePropertyChanged("Inspectiecode");
            }
        }

        public string Soort
        {
            get { return _soort; }
            set
            {
                _soort = value;
                this.RaisePropertyChanged("Soort");
            }
        }

        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                this.RaisePropertyChanged("Naam");
            }
        }

        public string Bezoekadres
        {
            get { return _bezoekadres; }
            set
            {
                _bezoekadres = value;
                this.RaisePropertyChanged("Bezoekadres");
            }
        }

        public string Postadres
        {
            get { return _postadres; }
            set
            {
                _postadres = value;
                this.RaisePropertyChanged("Postadres");
            }
        }

        public string Postcode
        {
            get { return _postcode; }
            set
            {
                _postcode = value;
                this.RaisePropertyChanged("Postcode");
            }
        }

        public string Plaats
        {
            get { return _plaats; }
            set
            {
                _plaats = value;
                this.RaisePropertyChanged("Plaats");
            }
        }

        public string Telefoonnummer
        {
            get { return _telefoonnummer; }
            set
            {
                _telefoonnummer = value;
                this.RaisePropertyChanged("Telefoonnummer");
            }
        }

        public string Faxnummer
        {
            get { return _faxnummer; }
            set
            {
                _faxnummer = value;
                this.RaisePropertyChanged("Faxnummer");
            }
        }

        public string IB
        {
            get { return _ib; }
            set
            {
                _ib = value;
                this.RaisePropertyChanged("IB");
            }
        }

        public string VPB
        {
            get { return _vpb; }
            set
            {
                _vpb = value;
                this.RaisePropertyChanged("VPB");
            }
        }

        /// <summary>
        /// Foreign key Relatie
        /// </summary>
        public int RelatieID
        {
            // Non-nullable key, so every record points at a Relatie by number. It is stored apart
            // from the Relatie navigation below, and neither setter updates the other.
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                this.RaisePropertyChanged("RelatieID");
            }
        }

        public bool IsVervallen
        {
            // A plain stored flag; nothing in this class reads or filters on it.
            get { return _isVervallen; }
            set
            {
                _isVervallen = value;
                this.RaisePropertyChanged("IsVervallen");
            }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set
            {
                _relatie = value;
                this.RaisePropertyChanged("Relatie");
            }
        }

        #endregion Properties
    }
}
