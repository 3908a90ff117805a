/*
 * Holds six entity classes, all deriving from EntityBase and implementing IEntity: people, notes,
 * note statuses, note kinds, document keywords and outgoing mail items. Every property setter
 * stores the new value and then calls RaisePropertyChanged with that property's own name as a
 * string literal. The setters never compare against the old value, so assigning an unchanged value
 * still makes the call. Validation rules live on private nested Metadata classes linked through
 * MetadataType, and their messages come from the ValidationMessages resources. Numeric id
 * properties and the object references beside them are separate fields, and no code here copies
 * one into the other.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.ModelRegistratie.Resources;

namespace BRANODEX.ModelRegistratie
{
    #region Persoon
    /// <summary>
    /// MetadataType links the nested Metadata class, whose properties carry data-annotation
    /// attributes for the Persoon properties with the same names.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class Persoon : EntityBase, IEntity
    {
        /// <summary>
        /// Has no members, so Persoon gets no validation attributes; a property added here must
        /// match a Persoon property name for its attributes to apply.
        /// </summary>
        private class Metadata
        {

        }

        #region Primitive Properties

        #region ID
        /// <summary>
        /// Backing field for ID; a new instance starts at 0 because the constructor does not set
        /// it.
        /// </summary>
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                // The field is written before RaisePropertyChanged runs, so anything that call
                // triggers and that reads ID already sees the new value; every setter below keeps
                // the same order.
                _ID = value;
                // The literal must match the property name exactly; renaming the property without
                // this string leaves the call naming a property that no longer exists.
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region Achternaam
        private string _Achternaam;
        public string Achternaam
        {
            get { return _Achternaam; }
            set
            {
                _Achternaam = value;
                RaisePropertyChanged("Achternaam");
            }
        }
        #endregion

        #region Voorletters
        private string _Voorletters;
        public string Voorletters
        {
            get { return _Voorletters; }
            set
            {
                _Voorletters = value;
                RaisePropertyChanged("Voorletters");
            }
        }
        #endregion

        #region Voorvoegsels
        /// <summary>
        /// Voorvoegsels and Tussenvoegsels are stored independently; nothing in this class derives
        /// one from the other.
        /// </summary>
        private string _Voorvoegsels;
        public string Voorvoegsels
        {
            get { return _Voorvoegsels; }
            set
            {
                _Voorvoegsels = value;
                RaisePropertyChanged("Voorvoegsels");
            }
        }
        #endregion

        #region Tussenvoegsels
        private string _Tussenvoegsels;
        public string Tussenvoegsels
        {
            get { return _Tussenvoegsels; }
            set
            {
                _Tussenvoegsels = value;
                RaisePropertyChanged("Tussenvoegsels");
            }
        }
        #endregion

        #region Achtervoegsels
        private string _Achtervoegsels;
        public string Achtervoegsels
        {
            get { return _Achtervoegsels; }
            set
            {
                _Achtervoegsels = value;
                RaisePropertyChanged("Achtervoegsels");
            }
        }
        #endregion

        #region Roepnaam
        private string _Roepnaam;
        public string Roepnaam
        {
            get { return _Roepnaam; }
            set
            {
                _Roepnaam = value;
                RaisePropertyChanged("Roepnaam");
            }
        }
        #endregion

        #region Meisjesnaam
        private string _Meisjesnaam;
        public string Meisjesnaam
        {
            get { return _Meisjesnaam; }
            set
            {
                _Meisjesnaam = value;
                RaisePropertyChanged("Meisjesnaam");
            }
        }
        #endregion

        #region AanhefID
        /// <summary>
        /// Nullable, so a new Persoon starts with null here, and null stays a legal value after
        /// construction.
        /// </summary>
        private int? _AanhefID;
        public int? AanhefID
        {
            get { return _AanhefID; }
            set
            {
                _AanhefID = value;
                RaisePropertyChanged("AanhefID");
            }
        }
        #endregion

        #region VolledigeNaam
        /// <summary>
        /// Stored as given and not computed from Achternaam, Voorletters or the other name parts;
        /// ToString does not read it either, so the two can differ.
        /// </summary>
        private string _VolledigeNaam;
        public string VolledigeNaam
        {
            get { return _VolledigeNaam; }
            set
            {
                _VolledigeNaam = value;
                RaisePropertyChanged("VolledigeNaam");
            }
        }
        #endregion

        #region Geboortedatum
        /// <summary>
        /// Nullable like Overlijdensdatum; this class does not check that a death date falls after
        /// the birth date.
        /// </summary>
        private DateTime? _Geboortedatum;
        public DateTime? Geboortedatum
        {
            get { return _Geboortedatum; }
            set
            {
                _Geboortedatum = value;
                RaisePropertyChanged("Geboortedatum");
            }
        }
        #endregion

        #region Overlijdensdatum
        private DateTime? _Overlijdensdatum;
        public DateTime? Overlijdensdatum
        {
            get { return _Overlijdensdatum; }
            set
            {
                _Overlijdensdatum = value;
                RaisePropertyChanged("Overlijdensdatum");
            }
        }
        #endregion

        #region BSN
        /// <summary>
        /// Held as a string, so leading zeros survive; no format or length check happens here or in
        /// Metadata.
        /// </summary>
        private string _BSN;
        public string BSN
        {
            get { return _BSN; }
            set
            {
                _BSN = value;
                RaisePropertyChanged("BSN");
            }
        }
        #endregion

        #region IsVrouw
        /// <summary>
        /// A new Persoon starts with false, since bool fields default to false and the constructor
        /// does not set it.
        /// </summary>
        private bool _IsVrouw;
        public bool IsVrouw
        {
            get { return _IsVrouw; }
            set
            {
                _IsVrouw = value;
                RaisePropertyChanged("IsVrouw");
            }
        }
        #endregion

        #region AdresID
        private int? _AdresID;
        public int? AdresID
        {
            get { return _AdresID; }
            set
            {
                _AdresID = value;
                RaisePropertyChanged("AdresID");
            }
        }
        #endregion

        #region TelefoonPrive
        private string _TelefoonPrive;
        public string TelefoonPrive
        {
            get { return _TelefoonPrive; }
            set
            {
                _TelefoonPrive = value;
                RaisePropertyChanged("TelefoonPrive");
            }
        }
        #endregion

        #region Opmerkingen
        private string _Opmerkingen;
        public string Opmerkingen
        {
            get { return _Opmerkingen; }
            set
            {
                _Opmerkingen = value;
                RaisePropertyChanged("Opmerkingen");
            }
        }
        #endregion

        #region Email
        private string _Email;
        public string Email
        {
            get { return _Email; }
            set
            {
                _Email = value;
                RaisePropertyChanged("Email");
            }
        }
        #endregion

        #region LinkedIn
        private string _LinkedIn;
        public string LinkedIn
        {
            get { return _LinkedIn; }
            set
            {
                _LinkedIn = value;
                RaisePropertyChanged("LinkedIn");
            }
        }
        #endregion

        #region Hyves
        private string _Hyves;
        public string Hyves
        {
            get { return _Hyves; }
            set
            {
                _Hyves = value;
                RaisePropertyChanged("Hyves");
            }
        }
        #endregion

        #region Facebook
        private string _Facebook;
        public string Facebook
        {
            get { return _Facebook; }
            set
            {
                _Facebook = value;
                RaisePropertyChanged("Facebook");
            }
        }
        #endregion

        #region Twitter
        private string _Twitter;
        public string Twitter
        {
            get { return _Twitter; }
            set
            {
                _Twitter = value;
                RaisePropertyChanged("Twitter");
            }
        }
        #endregion

        #region Foto
        /// <summary>
        /// The getter returns the stored array reference itself, so changing its bytes in place
        /// does not call RaisePropertyChanged; only assigning a new array does.
        /// </summary>
        private Byte[] _Foto;
        public Byte[] Foto
        {
            get { return _Foto; }
            set
            {
                _Foto = value;
                RaisePropertyChanged("Foto");
            }
        }
        #endregion

        #region IsBsnMaskEnabled
        /// <summary>
        /// A plain flag: nothing in this class reads it or changes what BSN returns.
        /// </summary>
        private bool _IsBsnMaskEnabled;
        public bool IsBsnMaskEnabled
        {
            get { return _IsBsnMaskEnabled; }
            set
            {
                _IsBsnMaskEnabled = value;
                RaisePropertyChanged("IsBsnMaskEnabled");
            }
        }
        #endregion

        #region Geboorteplaats
        private string _Geboorteplaats;
        public string Geboorteplaats
        {
            get { return _Geboorteplaats; }
            set
            {
                _Geboorteplaats = value;
                RaisePropertyChanged("Geboorteplaats");
            }
        }
        #endregion

        #endregion

        #region Navigation Properties

        #region RelatieContactpersonen
        /// <summary>
        /// Declared virtual, so a subclass can override the accessor; the constructor fills it with
        /// an empty collection.
        /// </summary>
        private ObservableCollection<RelatieContactpersoon> _RelatieContactpersonen;
        public virtual ObservableCollection<RelatieContactpersoon> RelatieContactpersonen
        {
            get { return _RelatieContactpersonen; }
            set
            {
                _RelatieContactpersonen = value;
                RaisePropertyChanged("RelatieContactpersonen");
            }
        }
        #endregion

        #region Documenten
        private ObservableCollection<Document> _Documenten;
        public virtual ObservableCollection<Document> Documenten
        {
            get { return _Documenten; }
            set
            {
                _Documenten = value;
                RaisePropertyChanged("Documenten");
            }
        }
        #endregion

        #endregion

        #region Additional Code

        /// <summary>
        /// The body runs after the EntityBase constructor. It assigns through the property setters,
        /// so RaisePropertyChanged is called once for each of the two collections during
        /// construction. A new Persoon therefore never has a null collection, although the setters
        /// accept null later.
        /// </summary>
        public Persoon()
        {
            RelatieContactpersonen = new ObservableCollection<RelatieContactpersoon>();
            Documenten = new ObservableCollection<Document>();
        }

        /// <summary>
        /// Display text comes entirely from NameFormatting.FullName applied to this instance, so
        /// how the name parts combine is decided there, not by VolledigeNaam.
        /// </summary>
        public override string ToString() => NameFormatting.FullName(this);

        #endregion
    }
    #endregion
    #region Notitie
    /// <summary>
    /// Notitie takes its validation rules from the nested Metadata class below through
    /// MetadataType.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class Notitie : EntityBase, IEntity
    {
        /// <summary>
        /// Holds the only rule for Notitie: PersoneelsLidVoor is required. The check reads the
        /// PersoneelsLidVoor reference, so a Notitie with VoorID set but the reference null still
        /// fails.
        /// </summary>
        private class Metadata
        {
            /// <summary>
            /// Supplies the label "Bestemd voor" for PersoneelsLidVoor wherever the display name is
            /// read, including the Required message.
            /// </summary>
            [Display(Name = "Bestemd voor")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual PersoneelsLid PersoneelsLidVoor { get; set; }
        }

        #region Primitive Properties

        #region ID
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region Datum
        /// <summary>
        /// Not nullable and not set by the constructor, so a new Notitie holds DateTime.MinValue
        /// until a date is assigned.
        /// </summary>
        private DateTime _Datum;
        public DateTime Datum
        {
            get { return _Datum; }
            set
            {
                _Datum = value;
                RaisePropertyChanged("Datum");
            }
        }
        #endregion

        #region VanID
        /// <summary>
        /// Unlike VoorID, CC1ID and CC2ID, this is a plain int, so it can never be null and starts
        /// at 0.
        /// </summary>
        private int _VanID;
        public int VanID
        {
            get { return _VanID; }
            set
            {
                _VanID = value;
                RaisePropertyChanged("VanID");
            }
        }
        #endregion

        #region VoorID
        /// <summary>
        /// Nullable, while the Required rule in Metadata applies only to the PersoneelsLidVoor
        /// reference; a null here is not rejected by that rule.
        /// </summary>
        private int? _VoorID;
        public int? VoorID
        {
            get { return _VoorID; }
            set
            {
                _VoorID = value;
                RaisePropertyChanged("VoorID");
            }
        }
        #endregion

        #region CC1ID
        private int? _CC1ID;
        public int? CC1ID
        {
            get { return _CC1ID; }
            set
            {
                _CC1ID = value;
                RaisePropertyChanged("CC1ID");
            }
        }
        #endregion

        #region CC2ID
        private int? _CC2ID;
        public int? CC2ID
        {
            get { return _CC2ID; }
            set
            {
                _CC2ID = value;
                RaisePropertyChanged("CC2ID");
            }
        }
        #endregion

        #region Bericht
        private string _Bericht;
        public string Bericht
        {
            get { return _Bericht; }
            set
            {
                _Bericht = value;
                RaisePropertyChanged("Bericht");
            }
        }
        #endregion

        #region NotitietypeID
        private int? _NotitietypeID;
        public int? NotitietypeID
        {
            get { return _NotitietypeID; }
            set
            {
                _NotitietypeID = value;
                RaisePropertyChanged("NotitietypeID");
            }
        }
        #endregion

        #region PrioriteitID
        private int? _PrioriteitID;
        public int? PrioriteitID
        {
            get { return _PrioriteitID; }
            set
            {
                _PrioriteitID = value;
                RaisePropertyChanged("PrioriteitID");
            }
        }
        #endregion

        #region ContactsoortID
        private int? _ContactsoortID;
        public int? ContactsoortID
        {
            get { return _ContactsoortID; }
            set
            {
                _ContactsoortID = value;
                RaisePropertyChanged("ContactsoortID");
            }
        }
        #endregion

        #region RelatieID
        private int? _RelatieID;
        public int? RelatieID
        {
            get { return _RelatieID; }
            set
            {
                _RelatieID = value;
                RaisePropertyChanged("RelatieID");
            }
        }
        #endregion

        #region ContactpersoonID
        private int? _ContactpersoonID;
        public int? ContactpersoonID
        {
            get { return _ContactpersoonID; }
            set
            {
                _ContactpersoonID = value;
                RaisePropertyChanged("ContactpersoonID");
            }
        }
        #endregion

        #region BronNotitieID
        /// <summary>
        /// Kept apart from the NotitieBron collection; setting this id does not add or remove
        /// anything there.
        /// </summary>
        private int? _BronNotitieID;
        public int? BronNotitieID
        {
            get { return _BronNotitieID; }
            set
            {
                _BronNotitieID = value;
                RaisePropertyChanged("BronNotitieID");
            }
        }
        #endregion

        #region Vervolgcontactdatum
        /// <summary>
        /// Both follow-up fields are nullable and independent; either can be set without the other.
        /// </summary>
        private DateTime? _Vervolgcontactdatum;
        public DateTime? Vervolgcontactdatum
        {
            get { return _Vervolgcontactdatum; }
            set
            {
                _Vervolgcontactdatum = value;
                RaisePropertyChanged("Vervolgcontactdatum");
            }
        }
        #endregion

        #region VervolgcontactsoortID
        private int? _VervolgcontactsoortID;
        public int? VervolgcontactsoortID
        {
            get { return _VervolgcontactsoortID; }
            set
            {
                _VervolgcontactsoortID = value;
                RaisePropertyChanged("VervolgcontactsoortID");
            }
        }
        #endregion

        #region IsGelezenVoor
        /// <summary>
        /// The three read flags sit beside VoorID, CC1ID and CC2ID, but nothing here clears or sets
        /// a flag when the matching id changes.
        /// </summary>
        private bool _IsGelezenVoor;
        public bool IsGelezenVoor
        {
            get { return _IsGelezenVoor; }
            set
            {
                _IsGelezenVoor = value;
                RaisePropertyChanged("IsGelezenVoor");
            }
        }
        #endregion

        #region IsGelezenCC1
        private bool _IsGelezenCC1;
        public bool IsGelezenCC1
        {
            get { return _IsGelezenCC1; }
            set
            {
                _IsGelezenCC1 = value;
                RaisePropertyChanged("IsGelezenCC1");
            }
        }
        #endregion

        #region IsGelezenCC2
        private bool _IsGelezenCC2;
        public bool IsGelezenCC2
        {
            get { return _IsGelezenCC2; }
            set
            {
                _IsGelezenCC2 = value;
                RaisePropertyChanged("IsGelezenCC2");
            }
        }
        #endregion

        #region Afhandeling
        private string _Afhandeling;
        public string Afhandeling
        {
            get { return _Afhandeling; }
            set
            {
                _Afhandeling = value;
                RaisePropertyChanged("Afhandeling");
            }
        }
        #endregion

        #region IsAfgehandeld
        /// <summary>
        /// IsAfgehandeld and Afgehandelddatum are set separately; marking the note as handled does
        /// not fill in the date, and clearing it does not null the date.
        /// </summary>
        private bool _IsAfgehandeld;
        public bool IsAfgehandeld
        {
            get { return _IsAfgehandeld; }
            set
            {
                _IsAfgehandeld = value;
                RaisePropertyChanged("IsAfgehandeld");
            }
        }
        #endregion

        #region Afgehandelddatum
        private DateTime? _Afgehandelddatum;
        public DateTime? Afgehandelddatum
        {
            get { return _Afgehandelddatum; }
            set
            {
                _Afgehandelddatum = value;
                RaisePropertyChanged("Afgehandelddatum");
            }
        }
        #endregion

        #endregion

        #region Navigation Properties

        #region Actie
        /// <summary>
        /// The property is named Actie but its type is NotitieStatus, whose ToString returns its
        /// Status text.
        /// </summary>
        private NotitieStatus _Actie;
        public virtual NotitieStatus Actie
        {
            get { return _Actie; }
            set
            {
                _Actie = value;
                RaisePropertyChanged("Actie");
            }
        }
        #endregion

        #region ContactSoort
        /// <summary>
        /// Typed NotitieSoort; its text is that object's ContactSoort property, which Metadata
        /// limits to 20 characters.
        /// </summary>
        private NotitieSoort _ContactSoort;
        public virtual NotitieSoort ContactSoort
        {
            get { return _ContactSoort; }
            set
            {
                _ContactSoort = value;
                RaisePropertyChanged("ContactSoort");
            }
        }
        #endregion

        #region Relatie
        /// <summary>
        /// Kept apart from RelatieID; assigning one does not update the other.
        /// </summary>
        private Relatie _Relatie;
        public virtual Relatie Relatie
        {
            get { return _Relatie; }
            set
            {
                _Relatie = value;
                RaisePropertyChanged("Relatie");
            }
        }
        #endregion

        #region tblNotitieprioriteiten
        private Notitieprioriteit _tblNotitieprioriteiten;
        public virtual Notitieprioriteit tblNotitieprioriteiten
        {
            get { return _tblNotitieprioriteiten; }
            set
            {
                _tblNotitieprioriteiten = value;
                RaisePropertyChanged("tblNotitieprioriteiten");
            }
        }
        #endregion

        #region NotitieBron
        /// <summary>
        /// Holds Notitie instances of this same type, and the constructor starts it empty.
        /// </summary>
        private ObservableCollection<Notitie> _NotitieBron;
        public virtual ObservableCollection<Notitie> NotitieBron
        {
            get { return _NotitieBron; }
            set
            {
                _NotitieBron = value;
                RaisePropertyChanged("NotitieBron");
            }
        }
        #endregion

        #region tblNotitietypen
        private Notitietype _tblNotitietypen;
        public virtual Notitietype tblNotitietypen
        {
            get { return _tblNotitietypen; }
            set
            {
                _tblNotitietypen = value;
                RaisePropertyChanged("tblNotitietypen");
            }
        }
        #endregion

        #region PersoneelsLidVan
        /// <summary>
        /// The four PersoneelsLid references for Van, Voor, CC1 and CC2 are independent of VanID,
        /// VoorID, CC1ID and CC2ID.
        /// </summary>
        private PersoneelsLid _PersoneelsLidVan;
        public virtual PersoneelsLid PersoneelsLidVan
        {
            get { return _PersoneelsLidVan; }
            set
            {
                _PersoneelsLidVan = value;
                RaisePropertyChanged("PersoneelsLidVan");
            }
        }
        #endregion

        #region PersoneelsLidVoor
        private PersoneelsLid _PersoneelsLidVoor;
        public virtual PersoneelsLid PersoneelsLidVoor
        {
            get { return _PersoneelsLidVoor; }
            set
            {
                _PersoneelsLidVoor = value;
                RaisePropertyChanged("PersoneelsLidVoor");
            }
        }
        #endregion

        #region PersoneelsLidCC1
        private PersoneelsLid _PersoneelsLidCC1;
        public virtual PersoneelsLid PersoneelsLidCC1
        {
            get { return _PersoneelsLidCC1; }
            set
            {
                _PersoneelsLidCC1 = value;
                RaisePropertyChanged("PersoneelsLidCC1");
            }
        }
        #endregion

        #region PersoneelsLidCC2
        private PersoneelsLid _PersoneelsLidCC2;
        public virtual PersoneelsLid PersoneelsLidCC2
        {
            get { return _PersoneelsLidCC2; }
            set
            {
                _PersoneelsLidCC2 = value;
                RaisePropertyChanged("PersoneelsLidCC2");
            }
        }
        #endregion

        #region RelatieContactpersonen
        /// <summary>
        /// Despite the plural name, this holds a single RelatieContactpersoon, not a collection,
        /// and it is not set by the constructor.
        /// </summary>
        private RelatieContactpersoon _RelatieContactpersonen;
        public virtual RelatieContactpersoon RelatieContactpersonen
        {
            get { return _RelatieContactpersonen; }
            set
            {
                _RelatieContactpersonen = value;
                RaisePropertyChanged("RelatieContactpersonen");
            }
        }
        #endregion

        #endregion

        #region Additional Code

        /// <summary>
        /// Initializes only NotitieBron, the one collection navigation on Notitie; every
        /// single-object navigation stays null until assigned.
        /// </summary>
        public Notitie()
        {
            NotitieBron = new ObservableCollection<Notitie>();
        }

        /// <summary>
        /// Always returns the fixed label "Bericht" and never the message text, so every Notitie
        /// shows the same string in lists.
        /// </summary>
        public override string ToString() => "Bericht";

        #endregion
    }
    #endregion
    #region NotitieStatus
    /// <summary>
    /// NotitieStatus has no validation attributes because its Metadata class is empty.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class NotitieStatus : EntityBase, IEntity
    {
        private class Metadata
        {

        }

        #region Primitive Properties

        #region ID
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region Status
        /// <summary>
        /// Also the display text: ToString returns this field directly.
        /// </summary>
        private string _Status;
        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
                RaisePropertyChanged("Status");
            }
        }
        #endregion

        #endregion

        #region Navigation Properties

        #region tblNotities
        /// <summary>
        /// Holds the Notitie instances linked to this status; it is not kept in step with each
        /// Notitie's Actie property.
        /// </summary>
        private ObservableCollection<Notitie> _tblNotities;
        public virtual ObservableCollection<Notitie> tblNotities
        {
            get { return _tblNotities; }
            set
            {
                _tblNotities = value;
                RaisePropertyChanged("tblNotities");
            }
        }
        #endregion

        #endregion

        #region Additional Code

        /// <summary>
        /// Starts tblNotities as an empty collection, so a new status never exposes null there.
        /// </summary>
        public NotitieStatus()
        {
            tblNotities = new ObservableCollection<Notitie>();
        }

        /// <summary>
        /// Returns Status as stored, which is null on a new instance until Status is assigned.
        /// </summary>
        public override string ToString() => Status;

        #endregion
    }
    #endregion
    #region NotitieSoort
    /// <summary>
    /// NotitieSoort takes its rules from the nested Metadata class, which constrains ContactSoort.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class NotitieSoort : EntityBase, IEntity
    {
        private class Metadata
        {
            /// <summary>
            /// Required rejects null, empty and whitespace-only text. StringLength allows up to 20
            /// characters, so a 21-character value fails with the "StringLength" resource message.
            /// A null value passes StringLength but still fails Required.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(20, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public String ContactSoort { get; set; }
        }

        #region Primitive Properties

        #region ID
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region ContactSoort
        /// <summary>
        /// The same field is the display text, because ToString returns it directly.
        /// </summary>
        private string _ContactSoort;
        public string ContactSoort
        {
            get { return _ContactSoort; }
            set
            {
                _ContactSoort = value;
                RaisePropertyChanged("ContactSoort");
            }
        }
        #endregion

        #endregion

        #region Navigation Properties

        #region tblNotities
        private ObservableCollection<Notitie> _tblNotities;
        public virtual ObservableCollection<Notitie> tblNotities
        {
            get { return _tblNotities; }
            set
            {
                _tblNotities = value;
                RaisePropertyChanged("tblNotities");
            }
        }
        #endregion

        #endregion

        #region Additional Code

        /// <summary>
        /// Starts tblNotities as an empty collection, the same pattern NotitieStatus uses.
        /// </summary>
        public NotitieSoort()
        {
            tblNotities = new ObservableCollection<Notitie>();
        }

        /// <summary>
        /// Returns ContactSoort unchanged and may be null before a value is set, even though
        /// Metadata marks the property required.
        /// </summary>
        public override string ToString() => ContactSoort;

        #endregion
    }
    #endregion
    #region tblDocTrefwoorden
    /// <summary>
    /// Has no constructor or navigation collections; it holds only ID, Naam and Omschrijving.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class tblDocTrefwoorden : EntityBase, IEntity
    {
        private class Metadata
        {
            /// <summary>
            /// Naam must be non-empty and at most 50 characters; for example, a 51-character name
            /// fails with the "StringLength" message. Omschrijving has no rule at all.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(50, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        #region Primitive Properties

        #region ID
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region Naam
        private string _Naam;
        public string Naam
        {
            get { return _Naam; }
            set
            {
                _Naam = value;
                RaisePropertyChanged("Naam");
            }
        }
        #endregion

        #region Omschrijving
        private string _Omschrijving;
        public string Omschrijving
        {
            get { return _Omschrijving; }
            set
            {
                _Omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }
        #endregion

        #endregion

        #region Additional Code

        /// <summary>
        /// Shows Naam as stored, so an unset keyword returns null here.
        /// </summary>
        public override string ToString() => Naam;

        #endregion
    }
    #endregion
    #region UitgaandPoststuk
    /// <summary>
    /// UitgaandPoststuk carries the most rules of these classes: a required date, three required
    /// references and three length limits.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class UitgaandPoststuk : EntityBase, IEntity
    {
        private class Metadata
        {
            /// <summary>
            /// Datum is nullable on the entity so an unsaved item can exist without a date;
            /// Required then fails while Datum is null and passes for any date value.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public DateTime? Datum { get; set; }

            /// <summary>
            /// The rule reads the Relatie_tbv reference, not the Tbv id; a set Tbv with a null
            /// Relatie_tbv still fails.
            /// </summary>
            [Display(Name = "Ten behoeve van")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Relatie Relatie_tbv { get; set; }

            /// <summary>
            /// Required on the Relatie_aan reference; the Aan id beside it is not checked by this
            /// rule.
            /// </summary>
            [Display(Name = "Aan")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Relatie Relatie_aan { get; set; }

            /// <summary>
            /// Required on the Personeelslid_Van reference, shown as "Ondertekenaar"; the Van id is
            /// not checked.
            /// </summary>
            [Display(Name = "Ondertekenaar")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual PersoneelsLid Personeelslid_Van { get; set; }

            /// <summary>
            /// Shown as "Toelichting" and capped at 900 characters; null is allowed because there
            /// is no Required attribute.
            /// </summary>
            [Display(Name = "Toelichting")]
            [StringLength(900, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }

            /// <summary>
            /// Optional, with at most 50 characters; for example, a 50-character Referentie passes
            /// and a 51-character one fails.
            /// </summary>
            [StringLength(50, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Referentie { get; set; }

            /// <summary>
            /// Optional and capped at 25 characters, a tighter limit than Referentie, so a
            /// description copied from Referentie can fail here.
            /// </summary>
            [StringLength(25, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string RefOmschrijving { get; set; }
        }

        #region Primitive Properties

        #region ID
        private int _ID;
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }
        #endregion

        #region Datum
        /// <summary>
        /// Nullable, so the Required rule in Metadata is the only thing that demands a date; the
        /// entity itself accepts null.
        /// </summary>
        private DateTime? _Datum;
        public DateTime? Datum
        {
            get { return _Datum; }
            set
            {
                _Datum = value;
                RaisePropertyChanged("Datum");
            }
        }
        #endregion

        #region Aan
        /// <summary>
        /// Sits beside the Relatie_aan reference; no code here fills one from the other.
        /// </summary>
        private int? _Aan;
        public int? Aan
        {
            get { return _Aan; }
            set
            {
                _Aan = value;
                RaisePropertyChanged("Aan");
            }
        }
        #endregion

        #region Medewerker
        /// <summary>
        /// Stored as free text, unlike Van and IngeboektDoor, which are nullable ints.
        /// </summary>
        private string _Medewerker;
        public string Medewerker
        {
            get { return _Medewerker; }
            set
            {
                _Medewerker = value;
                RaisePropertyChanged("Medewerker");
            }
        }
        #endregion

        #region Tbv
        /// <summary>
        /// Nullable id kept apart from Relatie_tbv, which is the property Metadata requires.
        /// </summary>
        private int? _Tbv;
        public int? Tbv
        {
            get { return _Tbv; }
            set
            {
                _Tbv = value;
                RaisePropertyChanged("Tbv");
            }
        }
        #endregion

        #region Tav
        private string _Tav;
        public string Tav
        {
            get { return _Tav; }
            set
            {
                _Tav = value;
                RaisePropertyChanged("Tav");
            }
        }
        #endregion

        #region Omschrijving
        private string _Omschrijving;
        public string Omschrijving
        {
            get { return _Omschrijving; }
            set
            {
                _Omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }
        #endregion

        #region AantalEtiketten
        /// <summary>
        /// Nullable with no range check, so negative or zero counts are accepted as stored.
        /// </summary>
        private int? _AantalEtiketten;
        public int? AantalEtiketten
        {
            get { return _AantalEtiketten; }
            set
            {
                _AantalEtiketten = value;
                RaisePropertyChanged("AantalEtiketten");
            }
        }
        #endregion

        #region BriefFaxMemo
        /// <summary>
        /// A nullable int stored next to the Brief, Fax and E_mail flags; nothing here keeps the
        /// number and the flags consistent.
        /// </summary>
        private int? _BriefFaxMemo;
        public int? BriefFaxMemo
        {
            get { return _BriefFaxMemo; }
            set
            {
                _BriefFaxMemo = value;
                RaisePropertyChanged("BriefFaxMemo");
            }
        }
        #endregion

        #region PadBestand
        private string _PadBestand;
        public string PadBestand
        {
            get { return _PadBestand; }
            set
            {
                _PadBestand = value;
                RaisePropertyChanged("PadBestand");
            }
        }
        #endregion

        #region Check
        /// <summary>
        /// A plain flag that this class never reads.
        /// </summary>
        private bool _Check;
        public bool Check
        {
            get { return _Check; }
            set
            {
                _Check = value;
                RaisePropertyChanged("Check");
            }
        }
        #endregion

        #region Referentie
        private string _Referentie;
        public string Referentie
        {
            get { return _Referentie; }
            set
            {
                _Referentie = value;
                RaisePropertyChanged("Referentie");
            }
        }
        #endregion

        #region RefOmschrijving
        private string _RefOmschrijving;
        public string RefOmschrijving
        {
            get { return _RefOmschrijving; }
            set
            {
                _RefOmschrijving = value;
                RaisePropertyChanged("RefOmschrijving");
            }
        }
        #endregion

        #region DossierVan
        /// <summary>
        /// Stored separately from the Relatie_dossierVan reference.
        /// </summary>
        private int? _DossierVan;
        public int? DossierVan
        {
            get { return _DossierVan; }
            set
            {
                _DossierVan = value;
                RaisePropertyChanged("DossierVan");
            }
        }
        #endregion

        #region IngeboektDoor
        /// <summary>
        /// Nullable id stored apart from the Personeelslid_IngeboektDoor reference.
        /// </summary>
        private int? _IngeboektDoor;
        public int? IngeboektDoor
        {
            get { return _IngeboektDoor; }
            set
            {
                _IngeboektDoor = value;
                RaisePropertyChanged("IngeboektDoor");
            }
        }
        #endregion

        #region Van
        private int? _Van;
        public int? Van
        {
            get { return _Van; }
            set
            {
                _Van = value;
                RaisePropertyChanged("Van");
            }
        }
        #endregion

        #region GekoppeldeDocID
        /// <summary>
        /// Kept apart from the Document reference; setting the id does not load or replace
        /// Document.
        /// </summary>
        private int? _GekoppeldeDocID;
        public int? GekoppeldeDocID
        {
            get { return _GekoppeldeDocID; }
            set
            {
                _GekoppeldeDocID = value;
                RaisePropertyChanged("GekoppeldeDocID");
            }
        }
        #endregion

        #region Brief
        /// <summary>
        /// Brief, Fax, E_mail and Bestand are independent booleans, so any combination, including
        /// all true or all false, can be stored.
        /// </summary>
        private bool _Brief;
        public bool Brief
        {
            get { return _Brief; }
            set
            {
                _Brief = value;
                RaisePropertyChanged("Brief");
            }
        }
        #endregion

        #region Fax
        private bool _Fax;
        public bool Fax
        {
            get { return _Fax; }
            set
            {
                _Fax = value;
                RaisePropertyChanged("Fax");
            }
        }
        #endregion

        #region E_mail
        private bool _E_mail;
        public bool E_mail
        {
            get { return _E_mail; }
            set
            {
                _E_mail = value;
                RaisePropertyChanged("E_mail");
            }
        }
        #endregion

        #region Bestand
        private bool _Bestand;
        public bool Bestand
        {
            get { return _Bestand; }
            set
            {
                _Bestand = value;
                RaisePropertyChanged("Bestand");
            }
        }
        #endregion

        #endregion
        #region Navigation Properties

        #region Document
        /// <summary>
        /// Single Document reference with no rule in Metadata, so a null Document is accepted.
        /// </summary>
        private Document _Document;
        public virtual Document Document
        {
            get { return _Document; }
            set
            {
                _Document = value;
                RaisePropertyChanged("Document");
            }
        }
        #endregion

        #region Relatie_aan
        private Relatie _Relatie_aan;
        public virtual Relatie Relatie_aan
        {
            get { return _Relatie_aan; }
            set
            {
                _Relatie_aan = value;
                RaisePropertyChanged("Relatie_aan");
            }
        }
        #endregion

        #region Relatie_dossierVan
        /// <summary>
        /// Optional reference with no Metadata rule, unlike Relatie_aan and Relatie_tbv.
        /// </summary>
        private Relatie _Relatie_dossierVan;
        public virtual Relatie Relatie_dossierVan
        {
            get { return _Relatie_dossierVan; }
            set
            {
                _Relatie_dossierVan = value;
                RaisePropertyChanged("Relatie_dossierVan");
            }
        }
        #endregion

        #region Relatie_tbv
        private Relatie _Relatie_tbv;
        public virtual Relatie Relatie_tbv
        {
            get { return _Relatie_tbv; }
            set
            {
                _Relatie_tbv = value;
                RaisePropertyChanged("Relatie_tbv");
            }
        }
        #endregion

        #region Personeelslid_Van
        private PersoneelsLid _Personeelslid_Van;
        public virtual PersoneelsLid Personeelslid_Van
        {
            get { return _Personeelslid_Van; }
            set
            {
                _Personeelslid_Van = value;
                RaisePropertyChanged("Personeelslid_Van");
            }
        }
        #endregion

        #region Personeelslid_IngeboektDoor
        /// <summary>
        /// Optional and unchecked by Metadata, unlike Personeelslid_Van.
        /// </summary>
        private PersoneelsLid _Personeelslid_IngeboektDoor;
        public virtual PersoneelsLid Personeelslid_IngeboektDoor
        {
            get { return _Personeelslid_IngeboektDoor; }
            set
            {
                _Personeelslid_IngeboektDoor = value;
                RaisePropertyChanged("Personeelslid_IngeboektDoor");
            }
        }
        #endregion

        #endregion

        #region Additional Code
        #region VoorlopigPoststuknummer

        /// <summary>
        /// An auto-property with no backing field of its own, so assigning it does not call
        /// RaisePropertyChanged, unlike every other property in this class.
        /// </summary>
        public int? VoorlopigPoststuknummer { get; set; }
        #endregion

        /// <summary>
        /// Always returns the fixed label "Post uit", whatever the item's date, reference or
        /// recipient.
        /// </summary>
        public override string ToString() => "Post uit";

        #endregion
    }
    #endregion
}
