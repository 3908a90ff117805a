/*
 * Holds one Bericht record as key properties (VanID, VoorID, CC1ID, CC2ID, PrioriteitID and
 * others), matching object references, two texts, dates and three read flags. Every setter writes
 * its field, then calls the private OnPropertyChanged hook, then the base-class
 * RaisePropertyChanged with the property's name. Any side effect of the hook therefore happens
 * before that notification. The only hook rule fills PrioriteitID with 2 when it is set to null.
 * Validation attributes live in the nested Metadata class and are linked through MetadataType, and
 * the constructor gives Berichten an empty collection.
 */
using BRANODEX.Domain.Resources;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    /// <summary>
    /// MetadataType points reflection-based validators and UI frameworks at the nested Metadata
    /// class, so the properties below carry no annotations of their own.
    /// </summary>
    [DisplayName("Bericht")]
    [MetadataType(typeof(Bericht.Metadata))]
    public class Bericht : EntityBase, IEntity
    {
        /// <summary>
        /// Its properties are never instantiated or assigned; only their names and attributes
        /// count, and each name has to match a Bericht property for its rule to apply to that
        /// property.
        /// </summary>
        public class Metadata
        {
            /// <summary>
            /// Inhoud may not be null, empty or whitespace only (RequiredAttribute's default), and
            /// may hold at most 4096 characters. Error texts come from the ValidationMessages
            /// resource keys Required and StringLength.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(4096, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Inhoud { get; set; }

            /// <summary>
            /// Afhandeling is optional because StringLength treats null as valid, but a value
            /// longer than 4096 characters fails.
            /// </summary>
            [StringLength(4096, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Afhandeling { get; set; }

            /// <summary>
            /// Voor is required as an object even though VoorID is nullable, so a Bericht with only
            /// VoorID filled and Voor null fails this rule when validated.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Personeelslid Voor { get; set; }

            /// <summary>
            /// The hook's default fills only PrioriteitID, never this reference, so that default
            /// alone does not satisfy this rule.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Berichtprioriteit Prioriteit { get; set; }
        }

        /// <summary>
        /// Only Berichten is set here; every other property keeps its type default, so PrioriteitID
        /// starts as null and Datum as DateTime.MinValue.
        /// </summary>
        public Bericht()
        {
            // Going through the setter means the hook and RaisePropertyChanged already run during
            // construction, and callers can add to Berichten without a null check.
            this.Berichten = new ObservableCollection<Bericht>();
        }

        /// <summary>
        /// Gets the property name from every setter after the field is written and before
        /// RaisePropertyChanged. Names other than PrioriteitID pass through without effect.
        /// </summary>
        void OnPropertyChanged(string propertyName)
        {
            if (propertyName == "PrioriteitID")
            {
                if (!(this.PrioriteitID.HasValue))
                {
                    // Trace for PrioriteitID = null: the outer setter stores null and arrives
                    // here. This assignment re-enters the setter with 2, where HasValue is true,
                    // so the nested call just raises PrioriteitID. The outer setter then raises it
                    // a second time, so listeners get two notifications that both read 2.
                    this.PrioriteitID = 2;
                }
            }
        }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                this.RaisePropertyChanged("ID");
            }
        }

        private DateTime _datum;
        /// <summary>
        /// Datum is a non-nullable DateTime, so an unassigned Datum reads as DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime Datum
        {
            get { return this._datum; }
            set
            {
                this._datum = value;
                OnPropertyChanged("Datum");
                this.RaisePropertyChanged("Datum");
            }
        }

        private int _vanId;
        /// <summary>
        /// VanID is a plain int, so an unset sender key is 0, unlike VoorID and the CC keys, which
        /// can be null.
        /// </summary>
        public int VanID
        {
            get { return _vanId; }
            set
            {
                _vanId = value;
                OnPropertyChanged("VanID");
                this.RaisePropertyChanged("VanID");
            }
        }

        private int? _voorId;
        /// <summary>
        /// Changing VoorID does not touch Voor, and setting Voor does not touch VoorID. No setter
        /// in this class keeps a key and its reference in step; the same holds for every pair
        /// below.
        /// </summary>
        public int? VoorID
        {
            get { return _voorId; }
            set
            {
                _voorId = value;
                OnPropertyChanged("VoorID");
                this.RaisePropertyChanged("VoorID");
            }
        }

        private int? _cc1Id;
        /// <summary>
        /// CC1ID and CC2ID are independent optional keys; nothing stops both from naming the same
        /// Personeelslid or the same one as VoorID.
        /// </summary>
        public int? CC1ID
        {
            get { return _cc1Id; }
            set
            {
                _cc1Id = value;
                OnPropertyChanged("CC1ID");
                this.RaisePropertyChanged("CC1ID");
            }
        }

        private int? _cc2Id;
        public int? CC2ID
        {
            get { return _cc2Id; }
            set
            {
                _cc2Id = value;
                OnPropertyChanged("CC2ID");
                this.RaisePropertyChanged("CC2ID");
            }
        }

        private string _inhoud;
        public string Inhoud
        {
            get { return this._inhoud; }
            set
            {
                this._inhoud = value;
                OnPropertyChanged("Inhoud");
                this.RaisePropertyChanged("Inhoud");
            }
        }

        private int? _prioriteitId;
        public int? PrioriteitID
        {
            get { return _prioriteitId; }
            set
            {
                _prioriteitId = value;
                OnPropertyChanged("PrioriteitID");
                this.RaisePropertyChanged("PrioriteitID");
            }
        }

        private int? _onderwerpId;
        public int? OnderwerpID
        {
            get { return _onderwerpId; }
            set
            {
                _onderwerpId = value;
                OnPropertyChanged("OnderwerpID");
                this.RaisePropertyChanged("OnderwerpID");
            }
        }

        private int? _relatieId;
        public int? RelatieID
        {
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                this.RaisePropertyChanged("RelatieID");
            }
        }

        private DateTime? _actiedatum;
        public DateTime? Actiedatum
        {
            get { return _actiedatum; }
            set
            {
                _actiedatum = value;
                OnPropertyChanged("Actiedatum");
                this.RaisePropertyChanged("Actiedatum");
            }
        }

        private int? _actieId;
        public int? ActieID
        {
            get { return _actieId; }
            set
            {
                _actieId = value;
                OnPropertyChanged("ActieID");
                this.RaisePropertyChanged("ActieID");
            }
        }

        private string _afhandeling;
        public string Afhandeling
        {
            get { return this._afhandeling; }
            set
            {
                this._afhandeling = value;
                OnPropertyChanged("Afhandeling");
                this.RaisePropertyChanged("Afhandeling");
            }
        }

        private Boolean _isAfgehandeld;
        /// <summary>
        /// IsAfgehandeld and Afgehandelddatum are set separately; marking the record as afgehandeld
        /// fills in no date, and clearing the flag keeps the date.
        /// </summary>
        public Boolean IsAfgehandeld
        {
            get { return this._isAfgehandeld; }
            set
            {
                this._isAfgehandeld = value;
                OnPropertyChanged("IsAfgehandeld");
                this.RaisePropertyChanged("IsAfgehandeld");
            }
        }

        private int? _contactpersoonId;
        public int? ContactpersoonID
        {
            get { return _contactpersoonId; }
            set
            {
                _contactpersoonId = value;
                OnPropertyChanged("ContactpersoonID");
                this.RaisePropertyChanged("ContactpersoonID");
            }
        }

        private int? _berichttypeId;
        public int? BerichttypeID
        {
            get { return _berichttypeId; }
            set
            {
                _berichttypeId = value;
                OnPropertyChanged("BerichttypeID");
                this.RaisePropertyChanged("BerichttypeID");
            }
        }

        private int? _bronBerichtId;
        /// <summary>
        /// BronBerichtID and BronBericht point at another Bericht, and Berichten holds Bericht
        /// instances, so this type refers to itself.
        /// </summary>
        public int? BronBerichtID
        {
            get { return _bronBerichtId; }
            set
            {
                _bronBerichtId = value;
                OnPropertyChanged("BronBerichtID");
                this.RaisePropertyChanged("BronBerichtID");
            }
        }

        private Boolean _isGelezenVoor;
        /// <summary>
        /// Three plain read flags carry the Voor, CC1 and CC2 names; changing an addressee key or
        /// reference does not reset the matching flag.
        /// </summary>
        public Boolean IsGelezenVoor
        {
            get { return this._isGelezenVoor; }
            set
            {
                this._isGelezenVoor = value;
                OnPropertyChanged("IsGelezenVoor");
                this.RaisePropertyChanged("IsGelezenVoor");
            }
        }

        private Boolean _isGelezenCc1;
        public Boolean IsGelezenCC1
        {
            get { return this._isGelezenCc1; }
            set
            {
                this._isGelezenCc1 = value;
                OnPropertyChanged("IsGelezenCC1");
                this.RaisePropertyChanged("IsGelezenCC1");
            }
        }

        private Boolean _isGelezenCc2;
        public Boolean IsGelezenCC2
        {
            get { return this._isGelezenCc2; }
            set
            {
                this._isGelezenCc2 = value;
                OnPropertyChanged("IsGelezenCC2");
                this.RaisePropertyChanged("IsGelezenCC2");
            }
        }

        private DateTime? _afgehandelddatum;
        public DateTime? Afgehandelddatum
        {
            get { return this._afgehandelddatum; }
            set
            {
                this._afgehandelddatum = value;
                OnPropertyChanged("Afgehandelddatum");
                this.RaisePropertyChanged("Afgehandelddatum");
            }
        }

        private BerichtActie _actie;
        public virtual BerichtActie Actie
        {
            get
            {
                return _actie;
            }
            set
            {
                _actie = value;
                OnPropertyChanged("Actie");
                this.RaisePropertyChanged("Actie");

            }
        }

        private BerichtOnderwerp _onderwerp;
        public virtual BerichtOnderwerp Onderwerp
        {
            get
            {
                return _onderwerp;
            }
            set
            {
                _onderwerp = value;
                OnPropertyChanged("Onderwerp");
                this.RaisePropertyChanged("Onderwerp");

            }
        }

        private Relatie _relatie;
        public virtual Relatie Relatie
        {
            get
            {
                return _relatie;
            }
            set
            {
                _relatie = value;
                OnPropertyChanged("Relatie");
                this.RaisePropertyChanged("Relatie");

            }
        }

        private Berichtprioriteit _prioriteit;
        /// <summary>
        /// Assigning the Prioriteit reference never passes through the PrioriteitID branch of the
        /// hook, so a null here stays null and no default is filled in.
        /// </summary>
        public virtual Berichtprioriteit Prioriteit
        {
            get
            {
                return _prioriteit;
            }
            set
            {
                _prioriteit = value;
                OnPropertyChanged("Prioriteit");
                this.RaisePropertyChanged("Prioriteit");

            }
        }

        private Personeelslid _van;
        public virtual Personeelslid Van
        {
            get
            {
                return _van;
            }
            set
            {
                _van = value;
                OnPropertyChanged("Van");
                this.RaisePropertyChanged("Van");

            }
        }

        private Personeelslid _voor;
        public virtual Personeelslid Voor
        {
            get
            {
                return _voor;
            }
            set
            {
                _voor = value;
                OnPropertyChanged("Voor");
                this.RaisePropertyChanged("Voor");

            }
        }

        private Personeelslid _cc1;
        public virtual Personeelslid CC1
        {
            get
            {
                return _cc1;
            }
            set
            {
                _cc1 = value;
                OnPropertyChanged("CC1");
                this.RaisePropertyChanged("CC1");

            }
        }

        private Personeelslid _cc2;
        public virtual Personeelslid CC2
        {
            get
            {
                return _cc2;
            }
            set
            {
                _cc2 = value;
                OnPropertyChanged("CC2");
                this.RaisePropertyChanged("CC2");

            }
        }

        private RelatieContactpersoon _contactpersoon;
        public virtual RelatieContactpersoon Contactpersoon
        {
            get
            {
                return _contactpersoon;
            }
            set
            {
                _contactpersoon = value;
                OnPropertyChanged("Contactpersoon");
                this.RaisePropertyChanged("Contactpersoon");

            }
        }

        private ObservableCollection<Bericht> _berichten;
        /// <summary>
        /// Assigning null here is allowed and leaves Berichten null, replacing the empty collection
        /// the constructor created.
        /// </summary>
        public virtual ObservableCollection<Bericht> Berichten
        {
            get
            {
                return _berichten;
            }
            set
            {
                _berichten = value;
                OnPropertyChanged("Berichten");
                this.RaisePropertyChanged("Berichten");

            }
        }

        private Bericht _bronBericht;
        public virtual Bericht BronBericht
        {
            get
            {
                return _bronBericht;
            }
            set
            {
                _bronBericht = value;
                OnPropertyChanged("BronBericht");
                this.RaisePropertyChanged("BronBericht");

            }
        }

        private Berichttype _berichttype;
        public virtual Berichttype Berichttype
        {
            get
            {
                return _berichttype;
            }
            set
            {
                _berichttype = value;
                OnPropertyChanged("Berichttype");
                this.RaisePropertyChanged("Berichttype");

            }
        }

        #endregion Properties
    }
}
