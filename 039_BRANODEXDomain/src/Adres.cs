/*
 * Models a postal address as an entity that reports its own changes. Each setter stores its field,
 * then raises change notifications through the base class. The one-line address text and the
 * completeness flag are rebuilt from the current fields on every read. Because those two values
 * are computed rather than stored, a private handler re-announces them whenever any other property
 * changes, and a Land change also re-announces Postcode. Attributes on the nested Metadata class
 * carry the length and required rules. Static helpers copy the scalar fields from one instance to
 * another and compare two instances field by field.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;
    using System;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using System.Linq;
    using System.Resources;
    using System.Text;
    using BRANODEX.Domain.DataAnnotations;
    using BRANODEX.Domain.Resources;

    /// <summary>
    /// MetadataType applies the attribute rules declared on the nested Metadata class to the
    /// same-named properties of this class, and IComparable lets addresses be sorted through
    /// CompareTo.
    /// </summary>
    [DisplayName("Adres")]
    [MetadataType(typeof(Adres.Metadata))]
    public class Adres : EntityBase, IEntity, IComparable
    {
        #region Fields
        private int _id;
        private string _straat;
        private string _huisnummer;
        private string _huisnummertoevoeging;
        private string _postcode;
        private string _plaats;
        private string _locatieomschrijving;
        private string _regionaam;
        /// <summary>
        /// Nullable, so an address can exist without a country key. VolledigeNaam reads the Land
        /// navigation, not this key, so setting LandID alone adds no country code to the text.
        /// </summary>
        private int? _landId;
        private bool _isPostbus;
        private bool _isBuitenlandsAdres;
        private ObservableCollection<RelatieAdres> _relatieAdressen;
        private Land _land;
        private ObservableCollection<Persoon> _personen; 
        #endregion

        #region Constructors
        public Adres()
        {
            // Both collections start empty, so callers can add to them without a null check. These
            // assignments go through the setters, so they already raise change notifications
            // during construction.
            this.RelatieAdressen = new ObservableCollection<RelatieAdres>();
            this.Personen = new ObservableCollection<Persoon>();
        } 
        #endregion
        
        #region Property Handlers
        /// <summary>
        /// Every setter in this class calls this before raising its own property's notification, so
        /// the dependent notifications go out first. For any name other than VolledigeNaam it
        /// raises VolledigeNaam and IsVolledig, because both are computed from the fields; the name
        /// check stops the handler from re-raising VolledigeNaam for itself. A Land change also
        /// re-raises Postcode, so anything bound to Postcode is read again after the country
        /// changes.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            if (propertyName == "Land")
            {
                this.RaisePropertyChanged("Postcode");
            }
            if (propertyName != "VolledigeNaam")
            {
                this.RaisePropertyChanged("VolledigeNaam");
                this.RaisePropertyChanged("IsVolledig");
            }
        }
        #endregion

        #region Properties
        /// <summary>
        /// Primaire sleutel.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                // ID also passes through the handler, so changing the key re-raises VolledigeNaam
                // and IsVolledig even though neither one reads it.
                this.OnPropertyChanged("ID");
                this.RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Straatnaam van het adres.
        /// </summary>
        public string Straat
        {
            get { return _straat; }
            set
            {
                _straat = value;
                this.OnPropertyChanged("Straat");
                this.RaisePropertyChanged("Straat");
            }
        }

        /// <summary>
        /// Huisnummer.
        /// </summary>
        public string Huisnummer
        {
            get { return _huisnummer; }
            set
            {
                _huisnummer = value;
                this.OnPropertyChanged("Huisnummer");
                this.RaisePropertyChanged("Huisnummer");
            }
        }

        /// <summary>
        /// Optionele toevoeging op het huisnummer.
        /// </summary>
        public string Huisnummertoevoeging
        {
            get { return _huisnummertoevoeging; }
            set
            {
                _huisnummertoevoeging = value;
                this.OnPropertyChanged("Huisnummertoevoeging");
                this.RaisePropertyChanged("Huisnummertoevoeging");
            }
        }

        /// <summary>
        /// Postcode.
        /// </summary>
        public string Postcode
        {
            get { return _postcode; }
            set
            {
                _postcode = value;
                this.OnPropertyChanged("Postcode");
                this.RaisePropertyChanged("Postcode");
            }
        }

        /// <summary>
        /// Plaatsnaam.
        /// </summary>
        public string Plaats
        {
            get { return _plaats; }
            set
            {
                _plaats = value;
                this.OnPropertyChanged("Plaats");
                this.RaisePropertyChanged("Plaats");
            }
        }

        /// <summary>
        /// Omschrijving van de locatie aangeven op het adres in geval van een postbus.
        /// </summary>
        public string Locatieomschrijving
        {
            get { return _locatieomschrijving; }
            set
            {
                _locatieomschrijving = value;
                this.OnPropertyChanged("Locatieomschrijving");
                this.RaisePropertyChanged("Locatieomschrijving");
            }
        }

        /// <summary>
        /// Aanvullende informatie voor het adres.
        /// </summary>
        public string Regionaam
        {
            get { return _regionaam; }
            set
            {
                _regionaam = value;
                this.OnPropertyChanged("Regionaam");
                this.RaisePropertyChanged("Regionaam");
            }
        }

        /// <summary>
        /// Foreign key naar Land.
        /// </summary>
        public int? LandID
        {
            get { return _landId; }
            set
            {
                _landId = value;
                this.OnPropertyChanged("LandID");
                this.RaisePropertyChanged("LandID");
            }
        }

        /// <summary>
        /// Geeft aan of het adres een postbus is.
        /// </summary>
        public bool IsPostbus
        {
            get { return _isPostbus; }
            set
            {
                _isPostbus = value;
                this.OnPropertyChanged("IsPostbus");
                this.RaisePropertyChanged("IsPostbus");
            }
        }

        /// <summary>
        /// Geeft aan of het adres een buitenlands adres is.
        /// </summary>
        public bool IsBuitenlandsAdres
        {
            get { return _isBuitenlandsAdres; }
            set
            {
                _isBuitenlandsAdres = value;
                this.OnPropertyChanged("IsBuitenlandsAdres");
                this.RaisePropertyChanged("IsBuitenlandsAdres");
            }
        }

        /// <summary>
        /// RelatieAdressen die dit adres gebruiken.
        /// </summary>
        public virtual ObservableCollection<RelatieAdres> RelatieAdressen
        {
            get { return _relatieAdressen; }
            set
            {
                _relatieAdressen = value;
                this.OnPropertyChanged("RelatieAdressen");
                this.RaisePropertyChanged("RelatieAdressen");
            }
        }

        /// <summary>
        /// Land waar het adres gesitueerd is.
        /// </summary>
        public virtual Land Land
        {
            get { return _land; }
            set
            {
                _land = value;
                // Setting the navigation leaves LandID unchanged; the key and the navigation are
                // set independently of each other.
                this.OnPropertyChanged("Land");
                this.RaisePropertyChanged("Land");
            }
        }

        /// <summary>
        /// De personen die dit adres hebben.
        /// </summary>
        public virtual ObservableCollection<Persoon> Personen
        {
            get { return _personen; }
            set
            {
                _personen = value;
                this.OnPropertyChanged("Personen");
                this.RaisePropertyChanged("Personen");
            }
        } 
        #endregion

        #region Helper methodes

        /// <summary>
        /// Joins Straat, Huisnummer and Huisnummertoevoeging with single spaces. Any part that is
        /// null, empty or whitespace is skipped, so no leading or doubled separators appear, and
        /// the values are appended untrimmed. The addition is left out whenever IsPostbus is true.
        /// Example: Straat "Dorpsweg", Huisnummer "12" and addition "b" give "Dorpsweg 12 b", or
        /// "Dorpsweg 12" for a postbus. With all three blank the result is an empty string.
        /// </summary>
        public string StraatEnHuisnummer
        {
            get
            {
                StringBuilder sb = new StringBuilder("");
                if (!string.IsNullOrWhiteSpace(this.Straat))
                {
                    sb.Append(this.Straat);
                }
                if (!string.IsNullOrWhiteSpace(this.Huisnummer))
                {
                    if (sb.Length > 0)
                    {
                        sb.Append(" ");
                    }
                    sb.Append(this.Huisnummer);
                }
                if (!this.IsPostbus && !string.IsNullOrWhiteSpace(this.Huisnummertoevoeging))
                {
                    if (sb.Length > 0)
                    {
                        sb.Append(" ");
                    }
                    sb.Append(this.Huisnummertoevoeging);
                }
                return sb.ToString();
            }
        }
        #endregion

        /// <summary>
        /// Starts from StraatEnHuisnummer. Only when Postcode or Plaats is non-blank does it add a
        /// comma followed by whichever of the two are present. When the Land navigation is loaded
        /// it then adds ", " and the Land's IsoCode2. Example: "Dorpsweg 12" with only Plaats
        /// "Utrecht" and no Land gives "Dorpsweg 12, Utrecht". The text is rebuilt on every read,
        /// so ToString and CompareTo always reflect the current fields.
        /// </summary>
        public string VolledigeNaam
        {
            get
            {
                var volledigeNaam = new StringBuilder(this.StraatEnHuisnummer);

                if (!string.IsNullOrWhiteSpace(this.Postcode) || !string.IsNullOrWhiteSpace(this.Plaats))
                {
                    volledigeNaam.Append(",");
                    if (!string.IsNullOrWhiteSpace(this.Postcode))
                    {
                        volledigeNaam.Append(" ");
                        volledigeNaam.Append(this.Postcode);
                    }
                    if (!string.IsNullOrWhiteSpace(this.Plaats))
                    {
                        volledigeNaam.Append(" ");
                        if (!string.IsNullOrWhiteSpace(this.Postcode))
                        {
                            volledigeNaam.Append(" ");
                        }
                        volledigeNaam.Append(this.Plaats);
                    }
                }

                if (this.Land != null)
                {
                    volledigeNaam.Append(", ");
                    volledigeNaam.Append(this.Land.IsoCode2);
                }

                return volledigeNaam.ToString();
            }
        }

        /// <summary>
        /// Valideert het adres;
        /// alle velden die gevuld kunnen worden moeten gevuld zijn.
        /// </summary>
        public bool IsVolledig
        {
            // True only when Straat, Huisnummer and Plaats are all non-blank. Postcode, Land and
            // the postbus flag play no part, so an address can pass this check and still break the
            // Required rule on Land in Metadata.
            get
            {
                return (!string.IsNullOrWhiteSpace(this.Straat)
                    && !string.IsNullOrWhiteSpace(this.Huisnummer)
                    && !string.IsNullOrWhiteSpace(this.Plaats));
            }
        }

        /// <summary>
        /// VolledigeNaam has no attribute rules of its own, so for that name this returns the
        /// result of Validate for the entity as a whole. Every other property name is left to the
        /// base implementation.
        /// </summary>
        protected override string ValidateProperty(string propertyName)
        {
            if (propertyName == "VolledigeNaam")
            {
                return this.Validate();
            }
            return base.ValidateProperty(propertyName);
        }

        /// <summary>
        /// Holds attributes only. Plaats and Land are required, Huisnummer is capped at 16
        /// characters, Postcode at 32, and the other strings at 255.
        /// </summary>
        public class Metadata
        {
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Straat { get; set; }

            [StringLength(16, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Huisnummer { get; set; }

            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Huisnummertoevoeging { get; set; }

            /// <summary>
            /// Postcode carries both the custom Postcode attribute, which reports the Invalid
            /// message, and a length limit.
            /// </summary>
            [Postcode(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Invalid")]
            [StringLength(32, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Postcode { get; set; }

            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Plaats { get; set; }

            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Locatieomschrijving { get; set; }

            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Regionaam { get; set; }

            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Land Land { get; set; }
        }
        /// <summary>
        /// Falls back to the base text when every field feeding VolledigeNaam is blank and no Land
        /// is loaded.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.VolledigeNaam))
            {
                return this.VolledigeNaam;
            }
            return base.ToString();
        }
        /// <summary>
        /// Orders addresses by their VolledigeNaam text, using the culture-sensitive string
        /// comparison. obj must be a non-null Adres: for anything else the as cast yields null, and
        /// the property access then throws.
        /// </summary>
        public int CompareTo(object obj)
        {
            var c = obj as Adres;
            return this.VolledigeNaam.CompareTo(c.VolledigeNaam);
        }

        #region Static Functions

        /// <summary>
        /// Static copy functie.
        /// </summary>
        public static void CopyAdres(Adres sourceAdres, Adres destinationAdres)
        {
            // If either argument is null, the copy does nothing and reports nothing.
            if (sourceAdres == null || destinationAdres == null)
            {
                return;
            }

            // Copies only the scalar columns, LandID included. ID, the Land navigation and both
            // collections on the destination stay as they were. Each assignment goes through a
            // setter, so the destination raises its own change notifications.
            destinationAdres.Straat = sourceAdres.Straat;
            destinationAdres.Huisnummer = sourceAdres.Huisnummer;
            destinationAdres.Huisnummertoevoeging = sourceAdres.Huisnummertoevoeging;
            destinationAdres.Postcode = sourceAdres.Postcode;
            destinationAdres.Plaats = sourceAdres.Plaats;
            destinationAdres.Locatieomschrijving = sourceAdres.Locatieomschrijving;
            destinationAdres.Regionaam = sourceAdres.Regionaam;
            destinationAdres.LandID = sourceAdres.LandID;
            destinationAdres.IsPostbus = sourceAdres.IsPostbus;
            destinationAdres.IsBuitenlandsAdres = sourceAdres.IsBuitenlandsAdres;
        }

        /// <summary>
        /// Two nulls count as equal, and exactly one null as different. Each string field is
        /// compared after mapping null to empty, trimming, and lowering case with the current
        /// culture. So null, "" and "  " all match, and " Dorpsweg" equals "dorpsweg". LandID and
        /// both flags must match exactly. ID, Land and the collections are ignored, so two distinct
        /// rows holding the same data compare equal.
        /// </summary>
        public static bool AreEqual(Adres adres1, Adres adres2)
        {
            if ((adres1 == null && adres2 == null))
            {
                return true;
            }

            if (adres1 == null || adres2 == null)
            {
                return false;
            }

            if ((adres2.Straat ?? "").Trim().ToLower() == (adres1.Straat ?? "").Trim().ToLower())
            {
                if ((adres2.Huisnummer ?? "").Trim().ToLower() == (adres1.Huisnummer ?? "").Trim().ToLower())
                {
                    if ((adres2.Huisnummertoevoeging ?? "").Trim().ToLower() == (adres1.Huisnummertoevoeging ?? "").Trim().ToLower())
                    {
                        if ((adres2.Postcode ?? "").Trim().ToLower() == (adres1.Postcode ?? "").Trim().ToLower())
                        {
                            if ((adres2.Plaats ?? "").Trim().ToLower() == (adres1.Plaats ?? "").Trim().ToLower())
                            {
                                if ((adres2.Locatieomschrijving ?? "").Trim().ToLower() == (adres1.Locatieomschrijving ?? "").Trim().ToLower())
                                {
                                    if ((adres2.Regionaam ?? "").Trim().ToLower() == (adres1.Regionaam ?? "").Trim().ToLower())
                                    {
                                        // LandID compares as a nullable int: two nulls are equal,
                                        // but null and a value are not.
                                        if (adres2.LandID == adres1.LandID)
                                        {
                                            if (adres2.IsPostbus == adres1.IsPostbus)
                                            {
                                                if (adres2.IsBuitenlandsAdres == adres1.IsBuitenlandsAdres)
                                                {
                                                    return true;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return false;
        }
        #endregion
    }
}
