/*
 * Models a billing agreement as an entity with change notification, plus computed views over its
 * dates, interval and invoices. Each entity setter in the Entiteitvelden region stores its value,
 * then calls OnPropertyChanged, then RaisePropertyChanged with its own name. OnPropertyChanged
 * maps a raw change to the computed property that depends on it, and it trims FactuurOmschrijving.
 * The counters and amounts outside that region are not derived from the collections: they are
 * assigned from outside and only raise their own notifications. The nested Metadata class supplies
 * DataAnnotations validation rules to the matching entity properties through MetadataType.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using BRANODEX.EntityFramework;
using BRANODEX.Facturatie.Domain.Resources;


namespace BRANODEX.Facturatie.Domain {
	[DisplayName("Factuurafspraak")]
	[MetadataType(typeof(Metadata))]
	public class Factuurafspraak : EntityBase, IEntity {

		/// <summary>
		/// Upper bound of the Range rule on PeriodeAantalEenheden in Metadata, so 53 is still valid
		/// and 54 fails.
		/// </summary>
		public const int MaxPeriodeAantalEenheden = 53;


		/// <summary>
		/// Het afspraaktype van deze factuurafspraak.
		/// </summary>
		public Afspraaktype Afspraaktype {
			// Casts the stored integer unchecked, so an ID outside the enum yields an unnamed enum
			// value instead of an error.
			get { return (Afspraaktype)AfspraaktypeID; }
			// Goes through the AfspraaktypeID setter, whose OnPropertyChanged call raises the
			// Afspraaktype notification.
			set { AfspraaktypeID = (int)value; }
		}



		/// <summary>
		/// De afspraakperiode. Deze wordt bepaald door de start- en einddatum van deze afspraak.
		/// </summary>
		public Periode Afspraakperiode {
			get {
				// An end date alone gives no period; only Startdatum decides whether a period
				// exists, and a null Einddatum is passed on as is.
				if (!this.Startdatum.HasValue) return null;
				return new Periode(this.Startdatum, this.Einddatum);
			}
		}



		/// <summary>
		/// De periode-eenheid waarin de eenheid van de factuurperiode is opgegegeven (dag, week, maand, jaar).
		/// </summary>
		public PeriodeEenheid PeriodeEenheid {
			get { return (PeriodeEenheid)PeriodeEenheidID; }
			set {
				// The PeriodeEenheidID setter already raises PeriodeEenheidID and IntervalTekst;
				// the line below adds the notification for this enum view.
				PeriodeEenheidID = (int)value;
				RaisePropertyChanged("PeriodeEenheid");
			}
		}



		/// <summary>
		/// Een tekst die het interval van deze afspraak aangeeft. Als het interval niet bepaald kan worden, is null weergegeven.
		/// </summary>
		public string IntervalTekst {
			get {
				// Zero is the unset default of both integers, so an incomplete interval gives null
				// instead of text.
				if (PeriodeAantalEenheden == 0 || PeriodeEenheidID == 0) return null;
				// SingleOrDefault throws if two descriptions share the same ID, and it returns
				// null for an ID with no description.
				PeriodeOmschrijving periodeOmschrijving = PeriodeOmschrijving.PeriodeOmschrijvingen.SingleOrDefault(p => p.ID == this.PeriodeEenheidID);
				if (periodeOmschrijving == null) return null;
				// Example: PeriodeAantalEenheden 3 with description "Maanden" gives "3 maanden";
				// ToLower uses the current culture.
				return string.Format("{0} {1}", PeriodeAantalEenheden, periodeOmschrijving.Omschrijving.ToLower());
			}
		}



		/// <summary>
		/// De factuur die deze afspraak zal samenvatten na het einde van de afspraakperiode.
		/// </summary>
		public Factuur Basisfactuur {
			// Returns null when there is no basis invoice, and throws when Facturen holds more
			// than one.
			get { return Facturen.SingleOrDefault(f => f.Factuurtype == Factuurtype.AfspraakBasisfactuur); }
		}



		/// <summary>
		/// De lijst met periodieke afspraakfacturen.
		/// </summary>
		public List<Factuur> Afspraakfacturen {
			// Builds a new list on each call, sorted by Datum ascending, so adding to it leaves
			// Facturen unchanged.
			get { return Facturen.Where(f => f.Factuurtype == Factuurtype.Afspraakfactuur).OrderBy(f => f.Datum).ToList(); }
		}


		/// <summary>
		/// Set from outside, not counted from Facturen, so it can differ from the loaded
		/// collection.
		/// </summary>
		private int aantalFacturen;
		/// <summary>
		/// Het aantal factuuren dat bij deze afspraak hoort.
		/// </summary>
		public int AantalFacturen {
			get { return aantalFacturen; }
			set {
				aantalFacturen = value;
				// Both Heeft properties are refreshed for listeners, although only HeeftFacturen
				// reads this count.
				RaisePropertyChanged("HeeftFacturen");
				RaisePropertyChanged("HeeftPeriodiekeFacturen");
				RaisePropertyChanged("AantalFacturen");
			}
		}


		int aantalVerzondenFacturen;
		/// <summary>
		/// Het totaal aantal verzonden factuuren.
		/// </summary>
		public int AantalVerzondenFacturen {
			get { return aantalVerzondenFacturen; }
			set {
				aantalVerzondenFacturen = value;
				RaisePropertyChanged("HeeftFacturen");
				RaisePropertyChanged("AantalVerzondenFacturen");
			}
		}



		/// <summary>
		/// Deze property geeft true terug als deze afspraak tenminste 1 factuur heeft.
		/// </summary>
		public bool HeeftFacturen {
			// Reads AantalFacturen, not the Facturen collection.
			get { return AantalFacturen > 0; }
		}



		/// <summary>
		/// Deze property geeft true terug als deze afspraak een periodieke factuur heeft.
		/// </summary>
		public bool HeeftPeriodiekeFacturen {
			get {
				// Guards against a null collection, which the Facturen setter accepts.
				if (Facturen != null)
					return Facturen.Any(f => f.IsAfspraakPeriodiekeFactuur);
				return false;
			}
		}



		/// <summary>
		/// Kept apart from Startdatum and Einddatum; each setter also raises Facturatieperiode so a
		/// bound period refreshes.
		/// </summary>
		private DateTime? facturatieStartdatum;
		/// <summary>
		/// De startdatum van de facturatieperiode die bij deze afspraak hoort.
		/// </summary>
		public DateTime? FacturatieStartdatum {
			get { return facturatieStartdatum; }
			set {
				facturatieStartdatum = value;
				RaisePropertyChanged("Facturatieperiode");
				RaisePropertyChanged("FacturatieStartdatum");
			}
		}



		private DateTime? facturatieEinddatum;
		/// <summary>
		/// De einddatum van de facturatieperiode die bij deze afspraak hoort.
		/// </summary>
		public DateTime? FacturatieEinddatum {
			get { return facturatieEinddatum; }
			set {
				facturatieEinddatum = value;
				RaisePropertyChanged("Facturatieperiode");
				RaisePropertyChanged("FacturatieEinddatum");
			}
		}



		/// <summary>
		/// De facturatieperiode die bij deze afspraak hoort.
		/// </summary>
		public Periode Facturatieperiode {
			get {
				// Same rule as Afspraakperiode: no start date means no period, whatever the end
				// date is.
				if (!this.FacturatieStartdatum.HasValue) return null;
				return new Periode(this.FacturatieStartdatum, this.FacturatieEinddatum);
			}
		}


		/// <summary>
		/// Assigned from outside; nothing in this class sums the Facturen collection into it.
		/// </summary>
		private decimal bedragFacturen;
		/// <summary>
		/// De som van de totaalbedragen van alle facturen die bij deze afspraak horen.
		/// </summary>
		public decimal BedragFacturen {
			get { return bedragFacturen; }
			set {
				bedragFacturen = value;
				RaisePropertyChanged("BedragFacturen");
			}
		}


		private decimal bedragGefactureerd;
		/// <summary>
		/// Het reeds gefactureerde bedrag voor deze afspraak.
		/// </summary>
		public decimal BedragGefactureerd {
			get { return bedragGefactureerd; }
			set {
				bedragGefactureerd = value;
				RaisePropertyChanged("BedragGefactureerd");
			}
		}



		/// <summary>
		/// Het bedrag van de verrichte werkzaamheden, zoals geregistreerd.
		/// </summary>
		public decimal BedragGeregistreerd { get; set; }


		private int aantalRegistraties;
		/// <summary>
		/// Het aantal registraties dat bij deze factuurafspraak hoort.
		/// </summary>
		public int AantalRegistraties {
			get { return aantalRegistraties; }
			set {
				aantalRegistraties = value;
				RaisePropertyChanged("AantalRegistraties");
			}
		}



		/// <summary>
		/// Het verschil tussen het geregistreerde bedrag en het al gefactureerde bedrag.
		/// </summary>
		public decimal BedragVerschil {
			// Example: 1200 registered and 800 invoiced gives 400; the result is negative when
			// more was invoiced than registered. Neither input raises a notification for
			// BedragVerschil, so a listener must read it again itself.
			get { return BedragGeregistreerd - BedragGefactureerd; }
		}



		/// <summary>
		/// Het aantal uren dat geregistreerd is.
		/// </summary>
		public decimal AantalUrenGeregistreerd { get; set; }



		/// <summary>
		/// Deze property geeft true terug als deze afspraak tenminste 1 registratie heeft.
		/// </summary>
		public bool HeeftRegistraties {
			// Like HeeftFacturen, this depends on the externally set counter, not on a collection.
			get { return AantalRegistraties > 0; }
		}



		/// <summary>
		/// Deze property geeft true terug als de basis van het factuurafspraakbedrag de waarde in de database is (begroot bedrag).
		/// </summary>
		private bool continueerBasisIsBegrootBedrag;


		public bool ContinueerBasisIsBegrootBedrag {
			get { return continueerBasisIsBegrootBedrag; }
			set {
				continueerBasisIsBegrootBedrag = value;
				RaisePropertyChanged("ContinueerBasisIsBegrootBedrag");
			}
		}

		/// <summary>
		/// These setters raise only their own notification and bypass OnPropertyChanged.
		/// </summary>
		private AfrondingsMethodes _AfrondingsMethode;
		/// <summary>
		/// De methode van afronding voor de factuurafspraak
		/// </summary>
		public AfrondingsMethodes AfrondingsMethode {
			get { return _AfrondingsMethode; }
			set {
				_AfrondingsMethode = value;
				RaisePropertyChanged("AfrondingsMethode");
			}
		}

		private FactuurregelTekstOpties _factuurregelTekstOpties;
		/// <summary>
		/// De opties hoe om te gaan met aanvullende tekst bij het genereren van de abonnementsregels/afspraakfactuur/active factuur.
		/// </summary>
		public FactuurregelTekstOpties FactuurregelTekstOptie {
			get { return _factuurregelTekstOpties; }
			set {
				_factuurregelTekstOpties = value;
				RaisePropertyChanged("FactuurregelTekstOptie");
			}
		}

		/// <summary>
		/// The properties here only carry attributes; MetadataType links them by name to the entity
		/// properties when the DataAnnotations validators run.
		/// </summary>
		public class Metadata {

			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Naam { get; set; }

			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
			public virtual Relatie Relatie { get; set; }

			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
			public DateTime? Startdatum { get; set; }

			public DateTime? Einddatum { get; set; }

			/// <summary>
			/// The range 2 to 5 makes the unset value 0 fail, and that failure shows the Required
			/// message.
			/// </summary>
			[Display(Name = "Eenheid factuurperiode")]
			[Range(2, 5, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
			public int PeriodeEenheidID { get; set; }

			/// <summary>
			/// Inclusive range: 1 up to MaxPeriodeAantalEenheden, so 0 fails.
			/// </summary>
			[Display(Name = "Factureren om de")]
			[Range(1, MaxPeriodeAantalEenheden, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
			public int PeriodeAantalEenheden { get; set; }

			/// <summary>
			/// Applies to the value after OnPropertyChanged has trimmed it, because the trim
			/// happens in the setter before validation reads the property.
			/// </summary>
			[Display(Name = "Omschrijving op factuur")]
			[StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string FactuurOmschrijving { get; set; }
		}

		#region Overload én eventhandlers
		public override string ToString() {
			// A null, empty or whitespace-only Naam falls back to the base text.
			return !string.IsNullOrWhiteSpace(Naam) ? Naam : base.ToString();
		}

		/// <summary>
		/// Empty hook, called as the last step of the constructor.
		/// </summary>
		private void OnInitialized() {
		}

		/// <summary>
		/// Called by every entity setter after the field is stored and before its own notification,
		/// so dependent notifications and the trim come first. Each branch returns, so at most one
		/// name is handled per call.
		/// </summary>
		private void OnPropertyChanged(string propertyName) {
			if (propertyName == "Startdatum" || propertyName == "Einddatum") {
				// Both dates feed Afspraakperiode, so either change refreshes it.
				RaisePropertyChanged("Afspraakperiode");
				return;
			}
			if (propertyName == "PeriodeAantalEenheden" || propertyName == "PeriodeEenheidID") {
				// IntervalTekst reads both of these fields.
				RaisePropertyChanged("IntervalTekst");
				return;
			}
			if (propertyName == "FactuurOmschrijving") {
				// Writes the field directly, not the property, so trimming does not run the setter
				// and this method again. Example: "  Huur " becomes "Huur" before the
				// FactuurOmschrijving notification goes out.
				if (_factuurOmschrijving != null)
					_factuurOmschrijving = _factuurOmschrijving.Trim();
				return;
			}
			// Keeps the enum view in step with the raw ID.
			if (propertyName == "AfspraaktypeID")
				RaisePropertyChanged("Afspraaktype");
		}
		#endregion

		#region Entiteitvelden
		/// <summary>
		/// Backing fields for the entity properties below; each one is written only through its
		/// matching property setter.
		/// </summary>
		private int _id;
		private int _relatieId;
		private int? _contactpersoonId;
		private int? _personeelslidId;
		private int? _jaarcode;
		private int? _projectId;
		private string _naam;
		private string _omschrijving;
		private DateTime? _startdatum;
		private DateTime? _einddatum;
		private int _periodeEenheidId;
		private int _periodeAantalEenheden;
		private decimal _afgesprokenBedrag;
		private decimal _maxAantalUren;
		private int? _classicAfspraakId;
		private string _factuurOmschrijving;
		private bool _isAfgesloten;
		private int _entiteitId;
		private int? _afdelingId;
		private int? _factuurNaarRelatieId;
		private int _afspraaktypeId;
		private bool _abonnement_isPeriodeJaarafronding;
		private DateTime? _indexatieStartdatum;
		private Afdeling _afdeling;
		private ObservableCollection<Dagregistratie> _dagregistraties;
		private Entiteit _entiteit;
		private ObservableCollection<Factuur> _facturen;
		private ObservableCollection<Factuurafspraakregel> _afspraakregels;
		private Relatie _relatie;
		private Personeelslid _personeelslid;
		private Contactpersoon _contactpersoon;
		private Relatie _factuurNaarRelatie;
		private ObservableCollection<Abonnementregel> _abonnementregels;
		private ObservableCollection<FactuurafspraakIndexatielabel> _factuurafspraakIndexatielabels;
		private ObservableCollection<FactuurafspraakKopie> _factuurafspraakKopieën;

		/// <summary>
		/// Starts all six collections empty, so a new instance never exposes a null collection.
		/// Each assignment runs through its setter and raises notifications before OnInitialized
		/// runs.
		/// </summary>
		public Factuurafspraak() {
			Dagregistraties = new ObservableCollection<Dagregistratie>();
			Facturen = new ObservableCollection<Factuur>();
			Afspraakregels = new ObservableCollection<Factuurafspraakregel>();
			Abonnementregels = new ObservableCollection<Abonnementregel>();
			FactuurafspraakIndexatielabels = new ObservableCollection<FactuurafspraakIndexatielabel>();
			FactuurafspraakKopieën = new ObservableCollection<FactuurafspraakKopie>();
			OnInitialized();
		}

		/// <summary>
		/// Setters of this shape store the value, call OnPropertyChanged and then raise their own
		/// notification; only the names handled there have side effects.
		/// </summary>
		public int ID {
			get { return _id; }
			set {
				_id = value;
				OnPropertyChanged("ID");
				RaisePropertyChanged("ID");
			}
		}

		public int RelatieID {
			get { return _relatieId; }
			set {
				_relatieId = value;
				OnPropertyChanged("RelatieID");
				RaisePropertyChanged("RelatieID");
			}
		}

		public int? ContactpersoonID {
			get { return _contactpersoonId; }
			set {
				_contactpersoonId = value;
				OnPropertyChanged("ContactpersoonID");
				RaisePropertyChanged("ContactpersoonID");
			}
		}

		public int? PersoneelslidID {
			get { return _personeelslidId; }
			set {
				_personeelslidId = value;
				OnPropertyChanged("PersoneelslidID");
				RaisePropertyChanged("PersoneelslidID");
			}
		}

		public int? Jaarcode {
			get { return _jaarcode; }
			set {
				_jaarcode = value;
				OnPropertyChanged("Jaarcode");
				RaisePropertyChanged("Jaarcode");
			}
		}

		public int? ProjectID {
			get { return _projectId; }
			set {
				_projectId = value;
				OnPropertyChanged("ProjectID");
				RaisePropertyChanged("ProjectID");
			}
		}

		public string Naam {
			get { return _naam; }
			set {
				_naam = value;
				OnPropertyChanged("Naam");
				RaisePropertyChanged("Naam");
			}
		}

		public string Omschrijving {
			get { return _omschrijving; }
			set {
				_omschrijving = value;
				OnPropertyChanged("Omschrijving");
				RaisePropertyChanged("Omschrijving");
			}
		}

		/// <summary>
		/// Changing this refreshes Afspraakperiode through OnPropertyChanged.
		/// </summary>
		public DateTime? Startdatum {
			get { return _startdatum; }
			set {
				_startdatum = value;
				OnPropertyChanged("Startdatum");
				RaisePropertyChanged("Startdatum");
			}
		}

		public DateTime? Einddatum {
			get { return _einddatum; }
			set {
				_einddatum = value;
				OnPropertyChanged("Einddatum");
				RaisePropertyChanged("Einddatum");
			}
		}

		/// <summary>
		/// Also refreshes IntervalTekst; the PeriodeEenheid setter writes through here.
		/// </summary>
		public int PeriodeEenheidID {
			get { return _periodeEenheidId; }
			set {
				_periodeEenheidId = value;
				OnPropertyChanged("PeriodeEenheidID");
				RaisePropertyChanged("PeriodeEenheidID");
			}
		}

		/// <summary>
		/// Refreshes IntervalTekst through OnPropertyChanged.
		/// </summary>
		public int PeriodeAantalEenheden {
			get { return _periodeAantalEenheden; }
			set {
				_periodeAantalEenheden = value;
				OnPropertyChanged("PeriodeAantalEenheden");
				RaisePropertyChanged("PeriodeAantalEenheden");
			}
		}

		public decimal AfgesprokenBedrag {
			get { return _afgesprokenBedrag; }
			set {
				_afgesprokenBedrag = value;
				OnPropertyChanged("AfgesprokenBedrag");
				RaisePropertyChanged("AfgesprokenBedrag");
			}
		}

		public decimal MaxAantalUren {
			get { return _maxAantalUren; }
			set {
				_maxAantalUren = value;
				OnPropertyChanged("MaxAantalUren");
				RaisePropertyChanged("MaxAantalUren");
			}
		}

		public int? ClassicAfspraakID {
			get { return _classicAfspraakId; }
			set {
				_classicAfspraakId = value;
				OnPropertyChanged("ClassicAfspraakID");
				RaisePropertyChanged("ClassicAfspraakID");
			}
		}

		/// <summary>
		/// The stored value is trimmed before listeners are told of the change.
		/// </summary>
		public string FactuurOmschrijving {
			get { return _factuurOmschrijving; }
			set {
				_factuurOmschrijving = value;
				OnPropertyChanged("FactuurOmschrijving");
				RaisePropertyChanged("FactuurOmschrijving");
			}
		}

		public bool IsAfgesloten {
			get { return _isAfgesloten; }
			set {
				_isAfgesloten = value;
				OnPropertyChanged("IsAfgesloten");
				RaisePropertyChanged("IsAfgesloten");
			}
		}

		public int EntiteitID {
			get { return _entiteitId; }
			set {
				_entiteitId = value;
				OnPropertyChanged("EntiteitID");
				RaisePropertyChanged("EntiteitID");
			}
		}

		public int? AfdelingID {
			get { return _afdelingId; }
			set {
				_afdelingId = value;
				OnPropertyChanged("AfdelingID");
				RaisePropertyChanged("AfdelingID");
			}
		}

		public int? FactuurNaarRelatieID {
			get { return _factuurNaarRelatieId; }
			set {
				_factuurNaarRelatieId = value;
				OnPropertyChanged("FactuurNaarRelatieID");
				RaisePropertyChanged("FactuurNaarRelatieID");
			}
		}

		/// <summary>
		/// The Afspraaktype setter writes through here, and this raises the Afspraaktype
		/// notification as well.
		/// </summary>
		public int AfspraaktypeID {
			get { return _afspraaktypeId; }
			set {
				_afspraaktypeId = value;
				OnPropertyChanged("AfspraaktypeID");
				RaisePropertyChanged("AfspraaktypeID");
			}
		}

		public bool Abonnement_IsPeriodeJaarafronding {
			get { return _abonnement_isPeriodeJaarafronding; }
			set {
				_abonnement_isPeriodeJaarafronding = value;
				OnPropertyChanged("Abonnement_IsPeriodeJaarafronding");
				RaisePropertyChanged("Abonnement_IsPeriodeJaarafronding");
			}
		}

		public DateTime? IndexatieStartdatum {
			get { return _indexatieStartdatum; }
			set {
				_indexatieStartdatum = value;
				OnPropertyChanged("IndexatieStartdatum");
				RaisePropertyChanged("IndexatieStartdatum");
			}
		}

		public virtual Afdeling Afdeling {
			get { return _afdeling; }
			set {
				_afdeling = value;
				OnPropertyChanged("Afdeling");
				RaisePropertyChanged("Afdeling");
			}
		}

		public virtual ObservableCollection<Dagregistratie> Dagregistraties {
			get { return _dagregistraties; }
			set {
				_dagregistraties = value;
				OnPropertyChanged("Dagregistraties");
				RaisePropertyChanged("Dagregistraties");
			}
		}

		public virtual Entiteit Entiteit {
			get { return _entiteit; }
			set {
				_entiteit = value;
				OnPropertyChanged("Entiteit");
				RaisePropertyChanged("Entiteit");
			}
		}

		/// <summary>
		/// Replacing the collection raises only Facturen; Basisfactuur, Afspraakfacturen and
		/// HeeftPeriodiekeFacturen get no notification.
		/// </summary>
		public virtual ObservableCollection<Factuur> Facturen {
			get { return _facturen; }
			set {
				_facturen = value;
				OnPropertyChanged("Facturen");
				RaisePropertyChanged("Facturen");
			}
		}

		public virtual ObservableCollection<Factuurafspraakregel> Afspraakregels {
			get { return _afspraakregels; }
			set {
				_afspraakregels = value;
				OnPropertyChanged("Afspraakregels");
				RaisePropertyChanged("Afspraakregels");
			}
		}

		public virtual Relatie Relatie {
			get { return _relatie; }
			set {
				_relatie = value;
				OnPropertyChanged("Relatie");
				RaisePropertyChanged("Relatie");
			}
		}

		public virtual Personeelslid Personeelslid {
			get { return _personeelslid; }
			set {
				_personeelslid = value;
				OnPropertyChanged("Personeelslid");
				RaisePropertyChanged("Personeelslid");
			}
		}

		public virtual Contactpersoon Contactpersoon {
			get { return _contactpersoon; }
			set {
				_contactpersoon = value;
				OnPropertyChanged("Contactpersoon");
				RaisePropertyChanged("Contactpersoon");
			}
		}

		public virtual Relatie FactuurNaarRelatie {
			get { return _factuurNaarRelatie; }
			set {
				_factuurNaarRelatie = value;
				OnPropertyChanged("FactuurNaarRelatie");
				RaisePropertyChanged("FactuurNaarRelatie");
			}
		}

		public virtual ObservableCollection<Abonnementregel> Abonnementregels {
			get { return _abonnementregels; }
			set {
				_abonnementregels = value;
				OnPropertyChanged("Abonnementregels");
				RaisePropertyChanged("Abonnementregels");
			}
		}

		public virtual ObservableCollection<FactuurafspraakIndexatielabel> FactuurafspraakIndexatielabels {
			get { return _factuurafspraakIndexatielabels; }
			set {
				_factuurafspraakIndexatielabels = value;
				OnPropertyChanged("FactuurafspraakIndexatielabels");
				RaisePropertyChanged("FactuurafspraakIndexatielabels");
			}
		}

		public virtual ObservableCollection<FactuurafspraakKopie> FactuurafspraakKopieën {
			get { return _factuurafspraakKopieën; }
			set {
				_factuurafspraakKopieën = value;
				OnPropertyChanged("FactuurafspraakKopieën");
				RaisePropertyChanged("FactuurafspraakKopieën");
			}
		}
		#endregion
	}
}
