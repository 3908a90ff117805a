/*
 * Models a Factuur entity for data binding. Each stored value sits in a private field behind a
 * property whose setter first runs a local hook and then raises a change notification through the
 * base class. The hook keeps dependent values in step: it recomputes UitersteBetaaldatum from
 * Datum and Betalingstermijn, trims some free-text fields, and announces derived display
 * properties when ID, Factuurnummer, status or the Afspraak period change. Read-only properties
 * derive Factuurtype, credit state, editability and the window and status texts from the stored
 * values and, for CanAddPeriodiekeFactuur, from the linked Afspraak. A nested Metadata class
 * carries display names and validation rules for the e-mail and text fields.
 */
namespace BRANODEX.Facturatie.Domain {
    using System;
    using BRANODEX.Facturatie.Domain.DataAnnotations;
    using BRANODEX.Facturatie.Domain.Resources;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    using System.Linq;
    using System.Text;
    
    /// <summary>
    /// MetadataType attaches the attributes declared on the nested Metadata class to the properties
    /// of the same name here. Validators and UI code that read metadata therefore see the e-mail,
    /// length and required rules, even though those attributes are not placed on this class.
    /// </summary>
    [DisplayName("Factuur")]
    [MetadataType(typeof(Factuur.Metadata))]
    public class Factuur : EntityBase, IEntity {

        /// <summary>
        /// Backing fields for the notifying properties further down. Assign through the properties
        /// rather than these fields, or neither the local hook nor the change notification runs.
        /// The hook itself writes _koptekst, _klantTekst and _afspraakomschrijvingTekst directly
        /// when it trims them.
        /// </summary>
        private int _id;
        private DateTime _datum;
        private DateTime? _uitersteBetaaldatum;
        private string _factuurnummer;
        private int _factuurstatusId;
        private int _relatieId;
        private string _terAttentieVan;
        private string _voorEmail;
        private string _voorEmail2;
        private bool _isRelatiegroepering;
        private bool _isSpecificatieRelatiegroepering;
        private int _factuurgroepniveauId;
        private int _factuurniveauId;
        /// <summary>
        /// The amount fields are only stored here. Nothing in this class derives Opslagbedrag,
        /// Kortingsbedrag, BtwBedrag or Totaalbedrag from the others, so whoever sets Bedrag must
        /// also set the dependent amounts.
        /// </summary>
        private decimal _bedrag;
        private decimal _opslagpercentage;
        private decimal _opslagbedrag;
        private decimal _bedragNaOpslag;
        private decimal _kortingspercentage;
        private decimal _kortingsbedrag;
        private decimal _bedragExBtw;
        private decimal _btwBedrag;
        private decimal _totaalbedrag;
        private bool _isIncasso;
        private bool _isBtwVerlegd;
        private bool _heeftSpecificatie;
        private int _specificatiegroepniveauId;
        private int _specificatieniveauId;
        private DateTime? _definitiefDatum;
        private DateTime? _verzondenDatum;
        private DateTime? _betaaldDatum;
        private DateTime? _exportDatum;
        /// <summary>
        /// Nullable, so derived checks use AfspraakID &gt; 0. That test is false for null as well
        /// as for zero or negative values.
        /// </summary>
        private int? _afspraakId;
        private DateTime? _afspraakStartdatum;
        private DateTime? _afspraakEinddatum;
        private int _betalingstermijn;
        private string _opslagTekst;
        private string _kortingTekst;
        private string _btwTekst;
        private string _valutateken;
        private string _tavPrefix;
        private string _klantTekst;
        private bool _isDigitaleFactuur;
        private string _emailaanhef;
        private bool _heeftEmailUblBijlage;
        private string _incassoMandaatId;
        private string _incassantId;
        private int _entiteitId;
        private int? _exportBatchId;
        private string _afspraakomschrijvingTekst;
        private int? _classicFactuurId;
        private int? _bronfactuurId;
        private int? _factuursjabloonId;
        private string _koptekst;
        private int? _afdelingId;
        private int? _subrelatieId;
        private bool _isAfspraakBasisfactuur;
        private int? _abonnementFactuurtypeId;
        /// <summary>
        /// The constructor fills these collection fields with empty collections, so a new Factuur
        /// never starts with null collections. The setters still allow replacing them, including
        /// with null.
        /// </summary>
        private ObservableCollection<BtwRegel> _btwRegels;
        private ObservableCollection<Facturatie> _facturaties;
        private Relatie _relatie;
        private ObservableCollection<Factuurregel> _factuurregels;
        private ObservableCollection<Factuurspecificatieregel> _specificatieregels;
        private ObservableCollection<OpslagKortingRegel> _opslagKortingRegels;
        private Entiteit _entiteit;
        private ObservableCollection<Factuur> _afgeleideFacturen;
        private Factuur _bronfactuur;
        private FactuurData _data;
        private FactuurReportDefinition _factuursjabloonData;
        private Factuursjabloon _factuursjabloon;
        private Afdeling _afdeling;
        private Factuurafspraak _afspraak;
        private Relatie _subrelatie;
        private ObservableCollection<AbonnementregelFactuur> _abonnementregelFacturen;
        private ObservableCollection<PaymentProviderPaymentLink> _paymentProviderPaymentLinks;

        /// <summary>
        /// The properties from here down to HeeftGrondslag are plain auto-properties. Setting them
        /// raises no change notification and does not run the local hook.
        /// </summary>
        public AfrondingsMethodes AfrondingsMethode { get; set; }

        public byte[] PrintPdfData { get; set; }

        public byte[] PrintSpecificatiePdfData { get; set; }

        public string PrintUblData { get; set; }

        /// <summary>
        /// Only a flag; nothing in this class sets or reads it.
        /// </summary>
        public bool AllPropertiesLoaded { get; set; }

        public FactuurEmailbijlageCollection Emailbijlagen { get; set; }

        public string FactuurdossierInformation { get; set; }

        /// <summary>
        /// Feeds IsLosseFactuur and, through it, Factuurtype for any Factuur without a positive
        /// AfspraakID.
        /// </summary>
        public bool HeeftGrondslag { get; set; }

        /// <summary>
        /// True only when neither HeeftGrondslag nor HeeftSpecificatie is set; either flag on its
        /// own makes it false.
        /// </summary>
        public bool IsLosseFactuur {

            get { return !HeeftGrondslag && !HeeftSpecificatie; }
        }

        /// <summary>
        /// Only a strictly negative Totaalbedrag counts as credit. A total of exactly zero is not a
        /// credit Factuur.
        /// </summary>
        public bool IsCreditfactuur {

            get { return (Totaalbedrag < 0M); }
        }

        /// <summary>
        /// A null ClassicFactuurID is treated as 0, so only a positive value marks a classic
        /// Factuur. Classic ones are never editable and hide the digital-invoice settings.
        /// </summary>
        public bool IsClassicFactuur {

            get { return (ClassicFactuurID ?? 0) > 0; }
        }

        /// <summary>
        /// Requires Factuurtype Afspraakfactuur with both period dates set.
        /// </summary>
        public bool IsAfspraakPeriodiekeFactuur {

            get { return Factuurtype == Factuurtype.Afspraakfactuur && AfspraakStartdatum.HasValue && AfspraakEinddatum.HasValue; }
        }

        /// <summary>
        /// Requires both period dates to be absent. An Afspraakfactuur with only one of the two
        /// dates set is neither periodic nor extra here, yet WindowTitle still labels it "Afspraak
        /// extra factuur" when it is not credit.
        /// </summary>
        public bool IsAfspraakExtraFactuur {

            get { return Factuurtype == Factuurtype.Afspraakfactuur && !AfspraakStartdatum.HasValue && !AfspraakEinddatum.HasValue; }
        }

        public bool CanAddPeriodiekeFactuur {

            get {
                // Only a periodic Afspraakfactuur can qualify. For one, the Afspraak navigation
                // property must be loaded, because its Facturen list is read directly below.
                if (!IsAfspraakPeriodiekeFactuur) return false;
                // Collects the periodic Facturen of the same Afspraak whose start and end dates
                // match this one exactly, ordered by ID so Last picks the highest ID. At least one
                // entry must match: if the list is empty, the count check is skipped and Last
                // throws InvalidOperationException.
                var periodiekeFacturen = Afspraak.Facturen.Where(f => f.IsAfspraakPeriodiekeFactuur && f.AfspraakStartdatum == AfspraakStartdatum && f.AfspraakEinddatum == AfspraakEinddatum).OrderBy(f => f.ID).ToList();
                // A period covered by just one Factuur never allows another.
                if (periodiekeFacturen.Count == 1) return false;
                // Allowed only for the highest-ID Factuur of the period, and only when it is
                // credit and past Concept. Example: IDs 10 and 11 share a period, and 11 has
                // Totaalbedrag -50 with status Definitief; the result is true for 11 and false for
                // 10.
                return this == periodiekeFacturen.Last() && IsCreditfactuur && Status != Factuurstatus.Concept;
            }
        }

        public AbonnementFactuurtype? AbonnementFactuurtype {

            // Converts the stored nullable integer to the enum and back, keeping null as null in
            // both directions. The cast does not check that the integer is a defined member, so an
            // unknown number comes back as an undefined enum value.
            get { return AbonnementFactuurtypeID == null ? (AbonnementFactuurtype?)null : (AbonnementFactuurtype)AbonnementFactuurtypeID; }
            set { AbonnementFactuurtypeID = value == null ? (int?)null : (int)value.Value; }
        }

        public Factuurtype Factuurtype {

            get {
                // A positive AfspraakID decides first, and IsAfspraakBasisfactuur then picks
                // between the two Afspraak types. The LosseFactuur/Dagregistratiefactuur split is
                // reached only for a null, zero or negative AfspraakID. Example: AfspraakID 7 with
                // IsAfspraakBasisfactuur false gives Afspraakfactuur whatever HeeftSpecificatie
                // holds.
                if (AfspraakID > 0) return IsAfspraakBasisfactuur ? Factuurtype.AfspraakBasisfactuur : Factuurtype.Afspraakfactuur;
                return IsLosseFactuur ? Factuurtype.LosseFactuur : Factuurtype.Dagregistratiefactuur;
            }
        }

        public string Referentie {

            get
            {
                // In Concept the reference is built from the ID: ID 42 gives "Concept 42", and an
                // unsaved Factuur with ID 0 gives plain "Concept". Every other status, PreConcept
                // included, returns Factuurnummer, which may still be null.
                if (Status == Factuurstatus.Concept) return this.ID > 0 ? string.Format("Concept {0}", this.ID) : "Concept";
                else return this.Factuurnummer;
            }
        }

        public string WindowTitle {

            get 
            {
                // Built in three parts: a type label, then the number part when ID is positive,
                // then the status label in brackets.
                StringBuilder sb = new StringBuilder();

                // AfspraakBasisfactuur is checked first, so the credit and Abonnement labels below
                // never apply to it.
                if (Factuurtype == Factuurtype.AfspraakBasisfactuur)
                {
                    sb.Append("Afspraakbasisfactuur");
                }
                else if (Factuurtype == Factuurtype.Afspraakfactuur && AbonnementFactuurtype == null)
                {
                    // Credit takes precedence over periodic, so a negative total is labelled
                    // credit even for a periodic period. Any other Afspraakfactuur that is not
                    // periodic, including one with only one period date, is labelled extra.
                    if (IsCreditfactuur) sb.Append("Afspraak creditfactuur");
                    else if (IsAfspraakPeriodiekeFactuur) sb.Append("Afspraakfactuur");
                    else sb.Append("Afspraak extra factuur");
                }
                else if (Factuurtype == Factuurtype.Afspraakfactuur && AbonnementFactuurtype != null)
                {
                    // Only Eenmalig and AllIn get a letter suffix. Any other value, defined or
                    // not, gives the plain label.
                    switch (AbonnementFactuurtype) 
                    {
                        case Domain.AbonnementFactuurtype.Eenmalig: sb.Append("Abonnementsfactuur (B)"); break;
                        case Domain.AbonnementFactuurtype.AllIn: sb.Append("Abonnementsfactuur (A)"); break;
                        default: sb.Append("Abonnementsfactuur"); break;
                    }
                }
                else
                {
                    // Reached for LosseFactuur and Dagregistratiefactuur; credit again takes
                    // precedence.
                    if (IsCreditfactuur) sb.Append("Creditfactuur");
                    else if (IsLosseFactuur) sb.Append("Losse factuur");
                    else sb.Append("Factuur");
                }

                sb.Append(" ");
                // Unsaved entries (ID 0) skip the number part. Example: a saved Concept
                // Afspraakfactuur with ID 42 and both period dates yields "Afspraakfactuur 42 [
                // Concept ]". The same one in Verzonden with Factuurnummer "F-1" yields
                // "Afspraakfactuur F-1 [ Verzonden ]".
                if (ID > 0)
                {
                    sb.Append(Status == Factuurstatus.Concept ? ID.ToString() : Factuurnummer);
                    sb.Append(" ");
                }
                // An unlisted status gives a null display text, which string.Format renders as
                // empty, leaving "[  ]".
                sb.Append(string.Format("[ {0} ]", StatusDisplayText));

                return sb.ToString();
            }
        }

        /// <summary>
        /// Typed view over FactuurstatusID. Setting it goes through that setter, so the hook
        /// announces Status and the related display texts.
        /// </summary>
        public Factuurstatus Status
        {
            get { return (Factuurstatus)FactuurstatusID; }
            set { FactuurstatusID = (int)value; }
        }

        /// <summary>
        /// Short label used in this class only by WindowTitle. It returns null for status values
        /// outside the five listed.
        /// </summary>
        private string StatusDisplayText { 
            
            get
            {
                switch (Status)
                {
                    case Factuurstatus.Concept: return "Concept";
                    case Factuurstatus.Definitief: return "Definitief";
                    case Factuurstatus.Verzonden: return "Verzonden";
                    case Factuurstatus.Betaald: return "Betaald";
                    case Factuurstatus.PreConcept: return "Pre-concept";
                    default: return null;
                }
            }
        }

        public string StatusTekst
        {
            get
            {
                switch (Status)
                {
                    case Factuurstatus.Concept:
                        return "Concept";
                    case Factuurstatus.Definitief:
                        // Each dated status appends its date as dd-MM-yy. When that date is null
                        // the formatted value is empty and the text ends in a space, for example
                        // "Definitief ".
                        return String.Format("Definitief {0}", DefinitiefDatum.HasValue ? DefinitiefDatum.Value.ToString("dd-MM-yy") : null);
                    case Factuurstatus.Verzonden:
                        // IsDigitaleFactuur chooses between the "E-mail verzonden" and "Post
                        // verzonden" prefixes.
                        return String.Format("{0} {1}",IsDigitaleFactuur ? "E-mail verzonden" : "Post verzonden", VerzondenDatum.HasValue ? VerzondenDatum.Value.ToString("dd-MM-yy") : null);
                    case Factuurstatus.Betaald:
                        return String.Format("Betaald {0}", BetaaldDatum.HasValue ? BetaaldDatum.Value.ToString("dd-MM-yy") : null);
                    case Factuurstatus.PreConcept:
                        return "Pre-concept";
                    default: return null;
                }
            }
        }

        /// <summary>
        /// Null unless AfspraakID is positive; formatting the two nullable dates is left to
        /// Periode.FormatPeriode.
        /// </summary>
        public string Afspraakperiode { get { return AfspraakID > 0 ? Periode.FormatPeriode(AfspraakStartdatum, AfspraakEinddatum) : null; } }

        public ReportDefinition ReportDefinition { get; set; }

        /// <summary>
        /// Editing is limited to non-classic entries in PreConcept or Concept.
        /// IsFactuurgroeperingEditable below follows the same rule.
        /// </summary>
        public bool IsEditable { get { return !IsClassicFactuur && (Status == Factuurstatus.PreConcept || Status == Factuurstatus.Concept); } }

        /// <summary>
        /// Shown for any non-classic status other than Concept, PreConcept included.
        /// </summary>
        public bool IsDigitaleFactuurInstellingenVisible { get { return !IsClassicFactuur && Status != Factuurstatus.Concept; } }

        /// <summary>
        /// Editable only in Definitief, so Verzonden and Betaald show these settings read-only.
        /// </summary>
        public bool IsDigitaleFactuurInstellingenEditable { get { return !IsClassicFactuur && Status == Factuurstatus.Definitief; } }

        public bool IsFactuurgroeperingEditable { get { return IsEditable; } }

        /// <summary>
        /// Follows the Afspraak split: a positive AfspraakID without AbonnementFactuurtypeID gives
        /// Afspraak, and with one gives Abonnement. Everything else gives Standaard.
        /// </summary>
        public Factuursjabloontype Factuursjabloontype { get { return AfspraakID > 0 ? (AbonnementFactuurtypeID == null ? Domain.Factuursjabloontype.Afspraak : Domain.Factuursjabloontype.Abonnement) : Domain.Factuursjabloontype.Standaard; } }

        /// <summary>
        /// Returns Referentie, so a non-concept without Factuurnummer yields null.
        /// </summary>
        public override string ToString() { return Referentie; }

        public Factuur() {

            // The collections are assigned through their setters, so the hook and
            // RaisePropertyChanged already run during construction.
            BtwRegels = new ObservableCollection<BtwRegel>();
            Facturaties = new ObservableCollection<Facturatie>();
            Factuurregels = new ObservableCollection<Factuurregel>();
            Specificatieregels = new ObservableCollection<Factuurspecificatieregel>();
            OpslagKortingRegels = new ObservableCollection<OpslagKortingRegel>();
            AfgeleideFacturen = new ObservableCollection<Factuur>();
            AbonnementregelFacturen = new ObservableCollection<AbonnementregelFactuur>();
            PaymentProviderPaymentLinks = new ObservableCollection<PaymentProviderPaymentLink>();
            OnInitialized();
        }

        private void OnInitialized() {
        }

        /// <summary>
        /// Local hook that every notifying setter calls after writing its field and before
        /// RaisePropertyChanged for that property. Recomputed or trimmed values are therefore in
        /// place when listeners hear of the change. Property names without a case pass through with
        /// no extra work.
        /// </summary>
        private void OnPropertyChanged(string propertyName) {

            switch (propertyName)
            {
                // ID and Factuurnummer both feed Referentie and WindowTitle, so both derived texts
                // are announced.
                case "ID":
                case "Factuurnummer":
                    RaisePropertyChanged("Referentie");
                    RaisePropertyChanged("WindowTitle");
                    break;
                case "Datum":
                case "Betalingstermijn":
                    // Recomputed whenever either input changes, which overwrites any value set
                    // directly on UitersteBetaaldatum. Example: Datum on day D with
                    // Betalingstermijn 30 gives D plus 30 days. The assignment re-enters this hook
                    // with a name that has no case, so it does not loop. Datum starts at
                    // DateTime.MinValue, so a negative Betalingstermijn set before Datum makes
                    // AddDays throw ArgumentOutOfRangeException.
                    UitersteBetaaldatum = Datum.AddDays(Betalingstermijn);
                    break;
                // A status change alters every text derived from it, so all five derived names are
                // announced.
                case "FactuurstatusID":
                    RaisePropertyChanged("Referentie");
                    RaisePropertyChanged("WindowTitle");
                    RaisePropertyChanged("Status");
                    RaisePropertyChanged("StatusDisplayText");
                    RaisePropertyChanged("StatusTekst");
                    break;
                case "Koptekst":
                    // Trimming writes the field, not the property, so it does not re-enter the
                    // hook. Because it runs before RaisePropertyChanged, listeners already read
                    // the trimmed text. Null stays null, and the same applies to the two cases
                    // below.
                    if (_koptekst != null) _koptekst = _koptekst.Trim();
                    break;
                case "KlantTekst":
                    if (_klantTekst != null) _klantTekst = _klantTekst.Trim();
                    break;
                case "AfspraakomschrijvingTekst":
                    if (_afspraakomschrijvingTekst != null) _afspraakomschrijvingTekst = _afspraakomschrijvingTekst.Trim();
                    break;
                case "AfspraakStartdatum":
                case "AfspraakEinddatum":
                    // Both period dates feed Afspraakperiode.
                    RaisePropertyChanged("Afspraakperiode");
                    break;
            }
        }

        public int ID {

            get { return _id; }
            // Example: a save that assigns ID 42 to a Concept turns Referentie from "Concept" into
            // "Concept 42" and refreshes WindowTitle through the hook.
            set { _id = value; OnPropertyChanged("ID"); RaisePropertyChanged("ID"); }
        }

        public DateTime Datum {

            get { return _datum; }
            set { _datum = value; OnPropertyChanged("Datum"); RaisePropertyChanged("Datum"); }
        }

        public DateTime? UitersteBetaaldatum {

            get { return _uitersteBetaaldatum; }
            set { _uitersteBetaaldatum = value; OnPropertyChanged("UitersteBetaaldatum"); RaisePropertyChanged("UitersteBetaaldatum"); }
        }

        public string Factuurnummer {

            get { return _factuurnummer; }
            set { _factuurnummer = value; OnPropertyChanged("Factuurnummer"); RaisePropertyChanged("Factuurnummer"); }
        }

        /// <summary>
        /// Raw number behind Status. Any integer is accepted; values outside the known statuses
        /// give null from StatusTekst.
        /// </summary>
        public int FactuurstatusID {

            get { return _factuurstatusId; }
            set { _factuurstatusId = value; OnPropertyChanged("FactuurstatusID"); RaisePropertyChanged("FactuurstatusID"); }
        }

        public int RelatieID {

            get { return _relatieId; }
            set { _relatieId = value; OnPropertyChanged("RelatieID"); RaisePropertyChanged("RelatieID"); }
        }

        public string TerAttentieVan {

            get { return _terAttentieVan; }
            set { _terAttentieVan = value; OnPropertyChanged("TerAttentieVan"); RaisePropertyChanged("TerAttentieVan"); }
        }

        public string VoorEmail {

            get { return _voorEmail; }
            set { _voorEmail = value; OnPropertyChanged("VoorEmail"); RaisePropertyChanged("VoorEmail"); }
        }

        public string VoorEmail2 {

            get { return _voorEmail2; }
            set { _voorEmail2 = value; OnPropertyChanged("VoorEmail2"); RaisePropertyChanged("VoorEmail2"); }
        }

        public bool IsRelatiegroepering {

            get { return _isRelatiegroepering; }
            set { _isRelatiegroepering = value; OnPropertyChanged("IsRelatiegroepering"); RaisePropertyChanged("IsRelatiegroepering"); }
        }

        public bool IsSpecificatieRelatiegroepering {

            get { return _isSpecificatieRelatiegroepering; }
            set { _isSpecificatieRelatiegroepering = value; OnPropertyChanged("IsSpecificatieRelatiegroepering"); RaisePropertyChanged("IsSpecificatieRelatiegroepering"); }
        }

        public int FactuurgroepniveauID {

            get { return _factuurgroepniveauId; }
            set { _factuurgroepniveauId = value; OnPropertyChanged("FactuurgroepniveauID"); RaisePropertyChanged("FactuurgroepniveauID"); }
        }

        public int FactuurniveauID {

            get { return _factuurniveauId; }
            set { _factuurniveauId = value; OnPropertyChanged("FactuurniveauID"); RaisePropertyChanged("FactuurniveauID"); }
        }

        public decimal Bedrag {

            get { return _bedrag; }
            set { _bedrag = value; OnPropertyChanged("Bedrag"); RaisePropertyChanged("Bedrag"); }
        }

        public decimal Opslagpercentage {

            get { return _opslagpercentage; }
            set { _opslagpercentage = value; OnPropertyChanged("Opslagpercentage"); RaisePropertyChanged("Opslagpercentage"); }
        }

        public decimal Opslagbedrag {

            get { return _opslagbedrag; }
            set { _opslagbedrag = value; OnPropertyChanged("Opslagbedrag"); RaisePropertyChanged("Opslagbedrag"); }
        }

        public decimal BedragNaOpslag {

            get { return _bedragNaOpslag; }
            set { _bedragNaOpslag = value; OnPropertyChanged("BedragNaOpslag"); RaisePropertyChanged("BedragNaOpslag"); }
        }

        public decimal Kortingspercentage {

            get { return _kortingspercentage; }
            set { _kortingspercentage = value; OnPropertyChanged("Kortingspercentage"); RaisePropertyChanged("Kortingspercentage"); }
        }

        public decimal Kortingsbedrag {

            get { return _kortingsbedrag; }
            set { _kortingsbedrag = value; OnPropertyChanged("Kortingsbedrag"); RaisePropertyChanged("Kortingsbedrag"); }
        }

        public decimal BedragExBtw {

            get { return _bedragExBtw; }
            set { _bedragExBtw = value; OnPropertyChanged("BedragExBtw"); RaisePropertyChanged("BedragExBtw"); }
        }

        public decimal BtwBedrag {

            get { return _btwBedrag; }
            set { _btwBedrag = value; OnPropertyChanged("BtwBedrag"); RaisePropertyChanged("BtwBedrag"); }
        }

        /// <summary>
        /// Its sign decides IsCreditfactuur, and with it the WindowTitle labels and
        /// CanAddPeriodiekeFactuur.
        /// </summary>
        public decimal Totaalbedrag {

            get { return _totaalbedrag; }
            set { _totaalbedrag = value; OnPropertyChanged("Totaalbedrag"); RaisePropertyChanged("Totaalbedrag"); }
        }

        public bool IsIncasso {

            get { return _isIncasso; }
            set { _isIncasso = value; OnPropertyChanged("IsIncasso"); RaisePropertyChanged("IsIncasso"); }
        }

        public bool IsBtwVerlegd {

            get { return _isBtwVerlegd; }
            set { _isBtwVerlegd = value; OnPropertyChanged("IsBtwVerlegd"); RaisePropertyChanged("IsBtwVerlegd"); }
        }

        /// <summary>
        /// Feeds IsLosseFactuur and thus Factuurtype for entries without a positive AfspraakID.
        /// </summary>
        public bool HeeftSpecificatie {

            get { return _heeftSpecificatie; }
            set { _heeftSpecificatie = value; OnPropertyChanged("HeeftSpecificatie"); RaisePropertyChanged("HeeftSpecificatie"); }
        }

        public int SpecificatiegroepniveauID {

            get { return _specificatiegroepniveauId; }
            set { _specificatiegroepniveauId = value; OnPropertyChanged("SpecificatiegroepniveauID"); RaisePropertyChanged("SpecificatiegroepniveauID"); }
        }

        public int SpecificatieniveauID {

            get { return _specificatieniveauId; }
            set { _specificatieniveauId = value; OnPropertyChanged("SpecificatieniveauID"); RaisePropertyChanged("SpecificatieniveauID"); }
        }

        public DateTime? DefinitiefDatum {

            get { return _definitiefDatum; }
            set { _definitiefDatum = value; OnPropertyChanged("DefinitiefDatum"); RaisePropertyChanged("DefinitiefDatum"); }
        }

        public DateTime? VerzondenDatum {

            get { return _verzondenDatum; }
            set { _verzondenDatum = value; OnPropertyChanged("VerzondenDatum"); RaisePropertyChanged("VerzondenDatum"); }
        }

        public DateTime? BetaaldDatum {

            get { return _betaaldDatum; }
            set { _betaaldDatum = value; OnPropertyChanged("BetaaldDatum"); RaisePropertyChanged("BetaaldDatum"); }
        }

        public DateTime? ExportDatum {

            get { return _exportDatum; }
            set { _exportDatum = value; OnPropertyChanged("ExportDatum"); RaisePropertyChanged("ExportDatum"); }
        }

        /// <summary>
        /// A positive value drives Factuurtype, Factuursjabloontype and Afspraakperiode. Null or
        /// non-positive values all count as having no Afspraak.
        /// </summary>
        public int? AfspraakID {

            get { return _afspraakId; }
            set { _afspraakId = value; OnPropertyChanged("AfspraakID"); RaisePropertyChanged("AfspraakID"); }
        }

        public DateTime? AfspraakStartdatum {

            get { return _afspraakStartdatum; }
            set { _afspraakStartdatum = value; OnPropertyChanged("AfspraakStartdatum"); RaisePropertyChanged("AfspraakStartdatum"); }
        }

        public DateTime? AfspraakEinddatum {

            get { return _afspraakEinddatum; }
            set { _afspraakEinddatum = value; OnPropertyChanged("AfspraakEinddatum"); RaisePropertyChanged("AfspraakEinddatum"); }
        }

        /// <summary>
        /// Day count that the hook adds to Datum to produce UitersteBetaaldatum.
        /// </summary>
        public int Betalingstermijn {

            get { return _betalingstermijn; }
            set { _betalingstermijn = value; OnPropertyChanged("Betalingstermijn"); RaisePropertyChanged("Betalingstermijn"); }
        }

        public string OpslagTekst {

            get { return _opslagTekst; }
            set { _opslagTekst = value; OnPropertyChanged("OpslagTekst"); RaisePropertyChanged("OpslagTekst"); }
        }

        public string KortingTekst {

            get { return _kortingTekst; }
            set { _kortingTekst = value; OnPropertyChanged("KortingTekst"); RaisePropertyChanged("KortingTekst"); }
        }

        public string BtwTekst {

            get { return _btwTekst; }
            set { _btwTekst = value; OnPropertyChanged("BtwTekst"); RaisePropertyChanged("BtwTekst"); }
        }

        public string Valutateken {

            get { return _valutateken; }
            set { _valutateken = value; OnPropertyChanged("Valutateken"); RaisePropertyChanged("Valutateken"); }
        }

        public string TavPrefix {

            get { return _tavPrefix; }
            set { _tavPrefix = value; OnPropertyChanged("TavPrefix"); RaisePropertyChanged("TavPrefix"); }
        }

        public string KlantTekst {

            get { return _klantTekst; }
            set { _klantTekst = value; OnPropertyChanged("KlantTekst"); RaisePropertyChanged("KlantTekst"); }
        }

        public bool IsDigitaleFactuur {

            get { return _isDigitaleFactuur; }
            set { _isDigitaleFactuur = value; OnPropertyChanged("IsDigitaleFactuur"); RaisePropertyChanged("IsDigitaleFactuur"); }
        }

        public string Emailaanhef {

            get { return _emailaanhef; }
            set { _emailaanhef = value; OnPropertyChanged("Emailaanhef"); RaisePropertyChanged("Emailaanhef"); }
        }

        public bool HeeftEmailUblBijlage {

            get { return _heeftEmailUblBijlage; }
            set { _heeftEmailUblBijlage = value; OnPropertyChanged("HeeftEmailUblBijlage"); RaisePropertyChanged("HeeftEmailUblBijlage"); }
        }

        public string IncassoMandaatID {

            get { return _incassoMandaatId; }
            set { _incassoMandaatId = value; OnPropertyChanged("IncassoMandaatID"); RaisePropertyChanged("IncassoMandaatID"); }
        }

        public string IncassantID {

            get { return _incassantId; }
            set { _incassantId = value; OnPropertyChanged("IncassantID"); RaisePropertyChanged("IncassantID"); }
        }

        public int EntiteitID {

            get { return _entiteitId; }
            set { _entiteitId = value; OnPropertyChanged("EntiteitID"); RaisePropertyChanged("EntiteitID"); }
        }

        public int? ExportBatchID {

            get { return _exportBatchId; }
            set { _exportBatchId = value; OnPropertyChanged("ExportBatchID"); RaisePropertyChanged("ExportBatchID"); }
        }

        public string AfspraakomschrijvingTekst {

            get { return _afspraakomschrijvingTekst; }
            set { _afspraakomschrijvingTekst = value; OnPropertyChanged("AfspraakomschrijvingTekst"); RaisePropertyChanged("AfspraakomschrijvingTekst"); }
        }

        /// <summary>
        /// Any positive value makes IsClassicFactuur true, which blocks editing and the
        /// digital-invoice settings.
        /// </summary>
        public int? ClassicFactuurID {

            get { return _classicFactuurId; }
            set { _classicFactuurId = value; OnPropertyChanged("ClassicFactuurID"); RaisePropertyChanged("ClassicFactuurID"); }
        }

        public int? BronfactuurID {

            get { return _bronfactuurId; }
            set { _bronfactuurId = value; OnPropertyChanged("BronfactuurID"); RaisePropertyChanged("BronfactuurID"); }
        }

        public int? FactuursjabloonID {

            get { return _factuursjabloonId; }
            set { _factuursjabloonId = value; OnPropertyChanged("FactuursjabloonID"); RaisePropertyChanged("FactuursjabloonID"); }
        }

        /// <summary>
        /// Trimmed by the hook on every set.
        /// </summary>
        public string Koptekst {

            get { return _koptekst; }
            set { _koptekst = value; OnPropertyChanged("Koptekst"); RaisePropertyChanged("Koptekst"); }
        }

        public int? AfdelingID {

            get { return _afdelingId; }
            set { _afdelingId = value; OnPropertyChanged("AfdelingID"); RaisePropertyChanged("AfdelingID"); }
        }

        public int? SubrelatieID {

            get { return _subrelatieId; }
            set { _subrelatieId = value; OnPropertyChanged("SubrelatieID"); RaisePropertyChanged("SubrelatieID"); }
        }

        /// <summary>
        /// Consulted by Factuurtype only when AfspraakID is positive; otherwise it has no effect.
        /// </summary>
        public bool IsAfspraakBasisfactuur {

            get { return _isAfspraakBasisfactuur; }
            set { _isAfspraakBasisfactuur = value; OnPropertyChanged("IsAfspraakBasisfactuur"); RaisePropertyChanged("IsAfspraakBasisfactuur"); }
        }

        /// <summary>
        /// Stored form of AbonnementFactuurtype. A non-null value also switches Factuursjabloontype
        /// to Abonnement and changes the WindowTitle label of an Afspraakfactuur.
        /// </summary>
        public int? AbonnementFactuurtypeID {

            get { return _abonnementFactuurtypeId; }
            set { _abonnementFactuurtypeId = value; OnPropertyChanged("AbonnementFactuurtypeID"); RaisePropertyChanged("AbonnementFactuurtypeID"); }
        }

        /// <summary>
        /// The navigation members are virtual and notify like the scalar properties. Replacing a
        /// collection raises a change only for the collection property itself, not for its items.
        /// </summary>
        public virtual ObservableCollection<BtwRegel> BtwRegels {

            get { return _btwRegels; }
            set { _btwRegels = value; OnPropertyChanged("BtwRegels"); RaisePropertyChanged("BtwRegels"); }
        }

        public virtual ObservableCollection<Facturatie> Facturaties {

            get { return _facturaties; }
            set { _facturaties = value; OnPropertyChanged("Facturaties"); RaisePropertyChanged("Facturaties"); }
        }

        public virtual Relatie Relatie {

            get { return _relatie; }
            set { _relatie = value; OnPropertyChanged("Relatie"); RaisePropertyChanged("Relatie"); }
        }

        public virtual ObservableCollection<Factuurregel> Factuurregels {

            get { return _factuurregels; }
            set { _factuurregels = value; OnPropertyChanged("Factuurregels"); RaisePropertyChanged("Factuurregels"); }
        }

        public virtual ObservableCollection<Factuurspecificatieregel> Specificatieregels {

            get { return _specificatieregels; }
            set { _specificatieregels = value; OnPropertyChanged("Specificatieregels"); RaisePropertyChanged("Specificatieregels"); }
        }

        public virtual ObservableCollection<OpslagKortingRegel> OpslagKortingRegels {

            get { return _opslagKortingRegels; }
            set { _opslagKortingRegels = value; OnPropertyChanged("OpslagKortingRegels"); RaisePropertyChanged("OpslagKortingRegels"); }
        }

        public virtual Entiteit Entiteit {

            get { return _entiteit; }
            set { _entiteit = value; OnPropertyChanged("Entiteit"); RaisePropertyChanged("Entiteit"); }
        }

        public virtual ObservableCollection<Factuur> AfgeleideFacturen {

            get { return _afgeleideFacturen; }
            set { _afgeleideFacturen = value; OnPropertyChanged("AfgeleideFacturen"); RaisePropertyChanged("AfgeleideFacturen"); }
        }

        /// <summary>
        /// BronfactuurID is stored separately; nothing in this class keeps it in step with this
        /// reference.
        /// </summary>
        public virtual Factuur Bronfactuur {

            get { return _bronfactuur; }
            set { _bronfactuur = value; OnPropertyChanged("Bronfactuur"); RaisePropertyChanged("Bronfactuur"); }
        }

        public virtual FactuurData Data {

            get { return _data; }
            set { _data = value; OnPropertyChanged("Data"); RaisePropertyChanged("Data"); }
        }

        public virtual FactuurReportDefinition FactuursjabloonData {

            get { return _factuursjabloonData; }
            set { _factuursjabloonData = value; OnPropertyChanged("FactuursjabloonData"); RaisePropertyChanged("FactuursjabloonData"); }
        }

        public virtual Factuursjabloon Factuursjabloon {

            get { return _factuursjabloon; }
            set { _factuursjabloon = value; OnPropertyChanged("Factuursjabloon"); RaisePropertyChanged("Factuursjabloon"); }
        }

        public virtual Afdeling Afdeling {

            get { return _afdeling; }
            set { _afdeling = value; OnPropertyChanged("Afdeling"); RaisePropertyChanged("Afdeling"); }
        }

        /// <summary>
        /// Must be loaded before CanAddPeriodiekeFactuur is read for a periodic Afspraakfactuur,
        /// since that getter dereferences Afspraak.Facturen.
        /// </summary>
        public virtual Factuurafspraak Afspraak {

            get { return _afspraak; }
            set { _afspraak = value; OnPropertyChanged("Afspraak"); RaisePropertyChanged("Afspraak"); }
        }

        public virtual Relatie Subrelatie {

            get { return _subrelatie; }
            set { _subrelatie = value; OnPropertyChanged("Subrelatie"); RaisePropertyChanged("Subrelatie"); }
        }

        public virtual ObservableCollection<AbonnementregelFactuur> AbonnementregelFacturen {

            get { return _abonnementregelFacturen; }
            set { _abonnementregelFacturen = value; OnPropertyChanged("AbonnementregelFacturen"); RaisePropertyChanged("AbonnementregelFacturen"); }
        }

        public virtual ObservableCollection<PaymentProviderPaymentLink> PaymentProviderPaymentLinks {

            get { return _paymentProviderPaymentLinks; }
            set { _paymentProviderPaymentLinks = value; OnPropertyChanged("PaymentProviderPaymentLinks"); RaisePropertyChanged("PaymentProviderPaymentLinks"); }
        }

        /// <summary>
        /// Holder for attributes only. Its property values are never used, and the MetadataType
        /// attribute on Factuur maps each rule to the Factuur property of the same name.
        /// </summary>
        public class Metadata {

            /// <summary>
            /// Neither e-mail field carries a Required rule. Each faces the Email check and a
            /// 128-character limit.
            /// </summary>
            [Display(Name = "E-mailadres")]
            [Email(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(128, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string VoorEmail { get; set; }

            [Display(Name = "E-mailadres 2")]
            [Email(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(128, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string VoorEmail2 { get; set; }

            /// <summary>
            /// Opslag, Korting and Btw texts are Required, which by default rejects null and empty
            /// strings, and each is capped at 255 characters.
            /// </summary>
            [Display(Name = "Opslag")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string OpslagTekst { get; set; }

            [Display(Name = "Korting")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string KortingTekst { get; set; }

            [Display(Name = "Btw")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string BtwTekst { get; set; }

            /// <summary>
            /// No display name; allows up to 32 characters.
            /// </summary>
            [StringLength(32, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Valutateken { get; set; }

            [Display(Name = "T.a.v. prefix")]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string TavPrefix { get; set; }

            /// <summary>
            /// Free-text fields allow up to 1024 characters. For KlantTekst, Koptekst and
            /// AfspraakomschrijvingTekst the stored value is already trimmed by the hook.
            /// </summary>
            [Display(Name = "Algemene klanttekst")]
            [StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string KlantTekst { get; set; }

            [Display(Name = "Koptekst")]
            [StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Koptekst { get; set; }

            [Display(Name = "E-mailaanhef")]
            [StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Emailaanhef { get; set; }

            /// <summary>
            /// The two incasso identifiers allow up to 256 characters and carry no Required rule.
            /// </summary>
            [Display(Name = "Incasso mandaat ID")]
            [StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string IncassoMandaatID { get; set; }

            [Display(Name = "Incassant ID")]
            [StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string IncassantID { get; set; }

            [Display(Name = "Afspraakomschrijving")]
            [StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string AfspraakomschrijvingTekst { get; set; }

        }
    }
}
