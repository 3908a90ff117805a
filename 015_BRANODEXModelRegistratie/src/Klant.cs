/*
 * Holds one client record as a flat set of properties, each backed by a private field and a setter
 * that stores the value and then calls RaisePropertyChanged from EntityBase with the property's
 * own name. Because no setter compares old and new values, every assignment reaches that call,
 * even one that leaves the value unchanged. Nothing here validates or converts values. The only
 * declared rules sit on the nested Metadata class and reach Naam through the MetadataType
 * attribute, for whatever validator reads them. Three virtual properties link the record to a
 * Relatie and two Document objects, and ToString takes its display text from the Relatie. No
 * property depends on another, so they can be assigned in any order.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
	/// <summary>
	/// MetadataType pairs this class with the private Metadata class below by property name. A
	/// validator that honours the attribute applies the attributes on Metadata.Naam to Klant.Naam.
	/// If Naam is renamed in only one of the two classes, the pairing breaks, so rename both
	/// together. Klant properties with no namesake in Metadata get no declared rules.
	/// </summary>
	[MetadataType(typeof(ModelRegistratie.Klant.Metadata))]
	public class Klant : EntityBase, IEntity
	{

		/// <summary>
		/// Backing fields for the public properties below. Within this class each field is read and
		/// written only by its own property, so every change made by this class's code goes through
		/// a setter and its RaisePropertyChanged call. Value-type fields such as this int start at
		/// 0, so a newly created Klant reports ID 0 until one is assigned.
		/// </summary>
		private int _ID;
		/// <summary>
		/// Kept as text, so leading zeros and letters are preserved and no numeric check applies.
		/// </summary>
		private string _KlantNr;
		private string _Naam;
		/// <summary>
		/// _DatumOpgericht and _Datum_opgericht further down are separate fields with separate
		/// properties. Writing one leaves the other untouched, so code that reads one will not see
		/// a value that was written only to the other.
		/// </summary>
		private Nullable<System.DateTime> _DatumOpgericht;
		/// <summary>
		/// Nullable int fields like this one hold null or any int, and null is distinct from 0.
		/// Nothing in this class checks whether a given number refers to anything.
		/// </summary>
		private Nullable<int> _Client_begeleider;
		private Nullable<int> _Accountant;
		private Nullable<int> _Fiscaal_adviseur;
		private Nullable<int> _Declarant;
		private string _Werknemerscode;
		/// <summary>
		/// Numbers held in string fields such as this one stay as typed: leading zeros survive, and
		/// no digit count or check digit is tested.
		/// </summary>
		private string _KvK_nummer;
		private string _Plaats_KvK;
		private string _VestigingsplaatsVoorKvK;
		private Nullable<System.DateTime> _InschrijfdatumKvK;
		private Nullable<int> _Naam_bedrijfsvereniging;
		private string _Bedrijfsverenigingnummer;
		private string _Entiteitsnummer;
		private string _IB_VPB_nummer;
		private string _LB_nummer;
		private string _OB_nummer;
		private Nullable<int> _Inspectie_code;
		private Nullable<int> _BTWType;
		private string _ContPersBelasting;
		private Nullable<int> _Rechtsvorm;
		private Nullable<int> _BrancheHoofd;
		private string _Branchegroep;
		private Nullable<int> _Branche;
		private Nullable<int> _Groepsnaam;
		private string _Omzetniveau;
		private string _Administratie_periode;
		private string _Mailcode;
		private string _Ter_attentie_van;
		private string _Aanhef;
		private string _Naam_directeur_1;
		private string _Naam_directeur_2;
		/// <summary>
		/// A count kept as text, unlike the int? _AantalWerknemersVastgelegdKvk further down. No
		/// parsing happens, so a value such as "12a" is stored as given, and nothing copies values
		/// between the two fields.
		/// </summary>
		private string _Aantal_werknemers_dit_jaar;
		private string _Bedrijfsactiviteit;
		private Nullable<System.DateTime> _Datum_opgericht;
		/// <summary>
		/// Also text, so amounts are kept exactly as entered, including any separators; arithmetic
		/// on it requires parsing first.
		/// </summary>
		private string _Aandelenkapitaal;
		private Nullable<int> _Aantal_aandelen;
		private Nullable<int> _Afstand;
		private string _LocatieDossier;
		/// <summary>
		/// Plain bool fields default to false and cannot express "not set". Compare
		/// _HeeftSpecificatie and _IsDigitaalFactureren, which are nullable.
		/// </summary>
		private bool _CheckDossier;
		private bool _Incasso;
		private Nullable<int> _Niveau;
		private bool _chkKantoorkosten;
		private bool _Vervallen;
		/// <summary>
		/// These login values are plain strings like every other text field. Their properties store
		/// and return them exactly as assigned and announce each change by name, as the other
		/// properties do.
		/// </summary>
		private string _EAGebruikersnaam;
		private string _EAWachtwoord;
		private string _EAPincode;
		private bool _OBPerMaand;
		private bool _LBPerMaand;
		/// <summary>
		/// A full planned date plus separate month and day numbers, all three independent. Nothing
		/// here checks that the month lies in 1–12 or that the day fits the month, so a month of 13
		/// is stored as given.
		/// </summary>
		private Nullable<System.DateTime> _PlanDatumJaarrekening;
		private Nullable<int> _PlanMaandJaarrekening;
		private Nullable<int> _PlanDagJaarrekening;
		private Nullable<int> _Factuur;
		private bool _chkVrijwilligeControle;
		private bool _chkWettelijkeControle;
		private bool _chkOOB;
		private Nullable<int> _KwaliteitsBeoordelaarIntern;
		private Nullable<int> _KwaliteitsBeoordelaarExtern;
		private Nullable<int> _FactuurAanDerde;
		private string _KlantAccountAOIC;
		private string _UserNameAOIC;
		private string _PasswordAOIC;
		private Nullable<System.DateTime> _AanmeldDatumXBRLKvK;
		private Nullable<int> _AuSPXBRLKvK;
		private Nullable<int> _FDFID;
		/// <summary>
		/// _MultiValuta and _Consolidatie are strings rather than bools. This class does not decide
		/// which values count as on or off.
		/// </summary>
		private string _MultiValuta;
		private string _Consolidatie;
		private string _AfrondingsCode;
		/// <summary>
		/// Non-nullable ints that default to 0. No relation between _BoekhoudPeriode and
		/// _AantalPerioden is enforced, so a BoekhoudPeriode larger than AantalPerioden is
		/// accepted.
		/// </summary>
		private int _BoekhoudPeriode;
		private int _AantalPerioden;
		private Nullable<int> _VerslagCyclus;
		private Nullable<int> _XmlAuditFile;
		private Nullable<int> _SbiCodeID;
		/// <summary>
		/// A non-nullable decimal, so Korting reads 0m until set and can never be null;
		/// _Kortingspercentage and _Opslagpercentage below are nullable instead.
		/// </summary>
		private decimal _Korting;
		/// <summary>
		/// No order between start and end date is enforced. Either may be null, and an Einddatum
		/// earlier than Startdatum is stored without complaint.
		/// </summary>
		private Nullable<System.DateTime> _Startdatum;
		private Nullable<System.DateTime> _Einddatum;
		private bool _IsOpdrachtbevestigingAanwezig;
		private bool _UrenkolomOpnemen;
		private bool _BedragenkolomOpnemen;
		private bool _FactuurbijlageOpnemen;
		private string _EmailDigitaleFactuur;
		/// <summary>
		/// No range check: a Betalingstermijn of 0 or a negative number is stored as given, and
		/// null stays distinct from 0.
		/// </summary>
		private Nullable<int> _Betalingstermijn;
		private string _Vestigingsnummer;
		private Nullable<int> _AantalWerknemersVastgelegdKvk;
		private string _OverigeHandelsnamen;
		private Nullable<int> _Verkoopoppervlakte;
		private Nullable<int> _AantalVerkooplocaties;
		private bool _IsParticulier;
		private Nullable<int> _BankID;
		private string _Bankrekeningnummer;
		private Nullable<int> _GekoppeldeInspectieID;
		private Nullable<int> _GekoppeldeKvKID;
		private Nullable<int> _GekoppeldeUWVID;
		private bool _IsKvkUittrekselAanwezig;
		/// <summary>
		/// Document numbers held as plain ints. Assigning one does not change the tblDoc or tblDoc1
		/// references, and setting those references does not change these numbers.
		/// </summary>
		private Nullable<int> _KvkUittrekselDocID;
		private Nullable<int> _OpdrachtbevestigingDocID;
		private string _CurrencyCode;
		private string _BIC;
		private string _PmReportSjabloon;
		/// <summary>
		/// A second address field, stored separately from _EmailDigitaleFactuur. Nothing here
		/// splits, formats or checks either value as an address.
		/// </summary>
		private string _EmailDigitaleFactuur2;
		private Nullable<int> _FactuurgroepniveauID;
		private bool _IsUrenArtikelenRegistreren;
		/// <summary>
		/// Nullable bools have three states: true, false and null. Reading code must decide how
		/// null counts; for example, testing == true treats null like false.
		/// </summary>
		private Nullable<bool> _HeeftSpecificatie;
		private Nullable<int> _SpecificatiegroepniveauID;
		private Nullable<int> _SpecificatieniveauID;
		private string _FactuurTerAttentieVan;
		private Nullable<decimal> _Kortingspercentage;
		private string _FactuurTekst;
		private Nullable<bool> _IsDigitaalFactureren;
		private string _EmailaanhefDigitaleFactuur;
		/// <summary>
		/// A string, unlike the int? fields ending in ID around it, so it can hold letters and
		/// leading zeros.
		/// </summary>
		private string _IncassoMandaatID;
		private Nullable<decimal> _Opslagpercentage;
		private Nullable<int> _Bedrijfsklasse;

		/// <summary>
		/// Object references next to the scalar fields. They start as null, and their properties
		/// are virtual, so a derived type may override how they are read or written.
		/// </summary>
		private Relatie _Relatie;
		private Document _tblDoc;
		private Document _tblDoc1;
		/// <summary>
		/// Returns the BedrijfsNaam of the linked Relatie as display text, not this record's own
		/// Naam or KlantNr. It reads the virtual Relatie property rather than _Relatie, so an
		/// override in a derived type takes effect. With no Relatie it returns an empty string, so
		/// a list that shows items through ToString displays a blank row for that Klant. With a
		/// Relatie whose BedrijfsNaam is "ABC", it returns "ABC".
		/// </summary>
		public override string ToString()
		{
			// This null test avoids a NullReferenceException when the Klant has not yet been
			// linked to a Relatie.
			if (this.Relatie == null)
			{
				return "";
			}
			else
			{
				return this.Relatie.BedrijfsNaam;
			}
		}

		/// <summary>
		/// The setter makes no comparison before notifying, so assigning the ID it already holds
		/// still raises "ID"; the same holds for every setter in this class.
		/// </summary>
		public int ID
		{
			get
			{
				return _ID;
			}
			set
			{
				// The field is written before the notification, so anything RaisePropertyChanged
				// triggers that reads ID sees the new value. Swapping these two lines would expose
				// the old one.
				_ID = value;
				// The literal "ID" must match the property name exactly, and every setter repeats
				// this pattern. When a property is renamed, its string must be renamed too, or the
				// notification will carry a name that no property has.
				RaisePropertyChanged("ID");
			}
		}
		
		public string KlantNr
		{
			get
			{
				return _KlantNr;
			}
			set
			{
				_KlantNr = value;
				RaisePropertyChanged("KlantNr");
			}
		}

		/// <summary>
		/// The name the Metadata rules below check (required, at most 50 characters).
		/// </summary>
		public string Naam
		{
			get { return _Naam; }
			// The setter does not enforce those rules. A null or 60-character name is stored and
			// announced here, and only a validator run against the Metadata attributes reports it.
			set { _Naam = value; RaisePropertyChanged("Naam"); }
		}
		
		public Nullable<System.DateTime> DatumOpgericht
		{
			get
			{
				return _DatumOpgericht;
			}
			set
			{
				_DatumOpgericht = value;
				RaisePropertyChanged("DatumOpgericht");
			}
		}
		
		/// <summary>
		/// As with every int? property here, assigning null clears the value and raises the change
		/// the same way as assigning a number.
		/// </summary>
		public Nullable<int> Client_begeleider
		{
			get
			{
				return _Client_begeleider;
			}
			set
			{
				_Client_begeleider = value;
				RaisePropertyChanged("Client_begeleider");
			}
		}
		
		public Nullable<int> Accountant
		{
			get
			{
				return _Accountant;
			}
			set
			{
				_Accountant = value;
				RaisePropertyChanged("Accountant");
			}
		}
		
		public Nullable<int> Fiscaal_adviseur
		{
			get
			{
				return _Fiscaal_adviseur;
			}
			set
			{
				_Fiscaal_adviseur = value;
				RaisePropertyChanged("Fiscaal_adviseur");
			}
		}
		
		public Nullable<int> Declarant
		{
			get
			{
				return _Declarant;
			}
			set
			{
				_Declarant = value;
				RaisePropertyChanged("Declarant");
			}
		}
		
		public string Werknemerscode
		{
			get
			{
				return _Werknemerscode;
			}
			set
			{
				_Werknemerscode = value;
				RaisePropertyChanged("Werknemerscode");
			}
		}
		
		public string KvK_nummer
		{
			get
			{
				return _KvK_nummer;
			}
			set
			{
				_KvK_nummer = value;
				RaisePropertyChanged("KvK_nummer");
			}
		}
		
		public string Plaats_KvK
		{
			get
			{
				return _Plaats_KvK;
			}
			set
			{
				_Plaats_KvK = value;
				RaisePropertyChanged("Plaats_KvK");
			}
		}
		
		public string VestigingsplaatsVoorKvK
		{
			get
			{
				return _VestigingsplaatsVoorKvK;
			}
			set
			{
				_VestigingsplaatsVoorKvK = value;
				RaisePropertyChanged("VestigingsplaatsVoorKvK");
			}
		}
		
		public Nullable<System.DateTime> InschrijfdatumKvK
		{
			get
			{
				return _InschrijfdatumKvK;
			}
			set
			{
				_InschrijfdatumKvK = value;
				RaisePropertyChanged("InschrijfdatumKvK");
			}
		}
		
		/// <summary>
		/// Typed as int?, so only a number or null can be stored here; the same applies to
		/// Groepsnaam.
		/// </summary>
		public Nullable<int> Naam_bedrijfsvereniging
		{
			get
			{
				return _Naam_bedrijfsvereniging;
			}
			set
			{
				_Naam_bedrijfsvereniging = value;
				RaisePropertyChanged("Naam_bedrijfsvereniging");
			}
		}
		
		public string Bedrijfsverenigingnummer
		{
			get
			{
				return _Bedrijfsverenigingnummer;
			}
			set
			{
				_Bedrijfsverenigingnummer = value;
				RaisePropertyChanged("Bedrijfsverenigingnummer");
			}
		}
		
		public string Entiteitsnummer
		{
			get
			{
				return _Entiteitsnummer;
			}
			set
			{
				_Entiteitsnummer = value;
				RaisePropertyChanged("Entiteitsnummer");
			}
		}
		
		public string IB_VPB_nummer
		{
			get
			{
				return _IB_VPB_nummer;
			}
			set
			{
				_IB_VPB_nummer = value;
				RaisePropertyChanged("IB_VPB_nummer");
			}
		}
		
		public string LB_nummer
		{
			get
			{
				return _LB_nummer;
			}
			set
			{
				_LB_nummer = value;
				RaisePropertyChanged("LB_nummer");
			}
		}
		
		public string OB_nummer
		{
			get
			{
				return _OB_nummer;
			}
			set
			{
				_OB_nummer = value;
				RaisePropertyChanged("OB_nummer");
			}
		}
		
		public Nullable<int> Inspectie_code
		{
			get
			{
				return _Inspectie_code;
			}
			set
			{
				_Inspectie_code = value;
				RaisePropertyChanged("Inspectie_code");
			}
		}
		
		public Nullable<int> BTWType
		{
			get
			{
				return _BTWType;
			}
			set
			{
				_BTWType = value;
				RaisePropertyChanged("BTWType");
			}
		}
		
		public string ContPersBelasting
		{
			get
			{
				return _ContPersBelasting;
			}
			set
			{
				_ContPersBelasting = value;
				RaisePropertyChanged("ContPersBelasting");
			}
		}
		
		public Nullable<int> Rechtsvorm
		{
			get
			{
				return _Rechtsvorm;
			}
			set
			{
				_Rechtsvorm = value;
				RaisePropertyChanged("Rechtsvorm");
			}
		}
		
		public Nullable<int> BrancheHoofd
		{
			get
			{
				return _BrancheHoofd;
			}
			set
			{
				_BrancheHoofd = value;
				RaisePropertyChanged("BrancheHoofd");
			}
		}
		
		/// <summary>
		/// Branchegroep is text, while its neighbours BrancheHoofd and Branche are int?. No lookup
		/// connects the three in this class.
		/// </summary>
		public string Branchegroep
		{
			get
			{
				return _Branchegroep;
			}
			set
			{
				_Branchegroep = value;
				RaisePropertyChanged("Branchegroep");
			}
		}
		
		public Nullable<int> Branche
		{
			get
			{
				return _Branche;
			}
			set
			{
				_Branche = value;
				RaisePropertyChanged("Branche");
			}
		}
		
		public Nullable<int> Groepsnaam
		{
			get
			{
				return _Groepsnaam;
			}
			set
			{
				_Groepsnaam = value;
				RaisePropertyChanged("Groepsnaam");
			}
		}
		
		public string Omzetniveau
		{
			get
			{
				return _Omzetniveau;
			}
			set
			{
				_Omzetniveau = value;
				RaisePropertyChanged("Omzetniveau");
			}
		}
		
		public string Administratie_periode
		{
			get
			{
				return _Administratie_periode;
			}
			set
			{
				_Administratie_periode = value;
				RaisePropertyChanged("Administratie_periode");
			}
		}
		
		public string Mailcode
		{
			get
			{
				return _Mailcode;
			}
			set
			{
				_Mailcode = value;
				RaisePropertyChanged("Mailcode");
			}
		}
		
		public string Ter_attentie_van
		{
			get
			{
				return _Ter_attentie_van;
			}
			set
			{
				_Ter_attentie_van = value;
				RaisePropertyChanged("Ter_attentie_van");
			}
		}
		
		public string Aanhef
		{
			get
			{
				return _Aanhef;
			}
			set
			{
				_Aanhef = value;
				RaisePropertyChanged("Aanhef");
			}
		}
		
		public string Naam_directeur_1
		{
			get
			{
				return _Naam_directeur_1;
			}
			set
			{
				_Naam_directeur_1 = value;
				RaisePropertyChanged("Naam_directeur_1");
			}
		}
		
		public string Naam_directeur_2
		{
			get
			{
				return _Naam_directeur_2;
			}
			set
			{
				_Naam_directeur_2 = value;
				RaisePropertyChanged("Naam_directeur_2");
			}
		}
		
		public string Aantal_werknemers_dit_jaar
		{
			get
			{
				return _Aantal_werknemers_dit_jaar;
			}
			set
			{
				_Aantal_werknemers_dit_jaar = value;
				RaisePropertyChanged("Aantal_werknemers_dit_jaar");
			}
		}
		
		public string Bedrijfsactiviteit
		{
			get
			{
				return _Bedrijfsactiviteit;
			}
			set
			{
				_Bedrijfsactiviteit = value;
				RaisePropertyChanged("Bedrijfsactiviteit");
			}
		}
		
		public Nullable<System.DateTime> Datum_opgericht
		{
			get
			{
				return _Datum_opgericht;
			}
			set
			{
				_Datum_opgericht = value;
				RaisePropertyChanged("Datum_opgericht");
			}
		}
		
		public string Aandelenkapitaal
		{
			get
			{
				return _Aandelenkapitaal;
			}
			set
			{
				_Aandelenkapitaal = value;
				RaisePropertyChanged("Aandelenkapitaal");
			}
		}
		
		public Nullable<int> Aantal_aandelen
		{
			get
			{
				return _Aantal_aandelen;
			}
			set
			{
				_Aantal_aandelen = value;
				RaisePropertyChanged("Aantal_aandelen");
			}
		}
		
		public Nullable<int> Afstand
		{
			get
			{
				return _Afstand;
			}
			set
			{
				_Afstand = value;
				RaisePropertyChanged("Afstand");
			}
		}
		
		public string LocatieDossier
		{
			get
			{
				return _LocatieDossier;
			}
			set
			{
				_LocatieDossier = value;
				RaisePropertyChanged("LocatieDossier");
			}
		}
		
		public bool CheckDossier
		{
			get
			{
				return _CheckDossier;
			}
			set
			{
				_CheckDossier = value;
				RaisePropertyChanged("CheckDossier");
			}
		}
		
		public bool Incasso
		{
			get
			{
				return _Incasso;
			}
			set
			{
				_Incasso = value;
				RaisePropertyChanged("Incasso");
			}
		}
		
		public Nullable<int> Niveau
		{
			get
			{
				return _Niveau;
			}
			set
			{
				_Niveau = value;
				RaisePropertyChanged("Niveau");
			}
		}
		
		public bool chkKantoorkosten
		{
			get
			{
				return _chkKantoorkosten;
			}
			set
			{
				_chkKantoorkosten = value;
				RaisePropertyChanged("chkKantoorkosten");
			}
		}
		
		public bool Vervallen
		{
			get
			{
				return _Vervallen;
			}
			set
			{
				_Vervallen = value;
				RaisePropertyChanged("Vervallen");
			}
		}
		
		public string EAGebruikersnaam
		{
			get
			{
				return _EAGebruikersnaam;
			}
			set
			{
				_EAGebruikersnaam = value;
				RaisePropertyChanged("EAGebruikersnaam");
			}
		}
		
		public string EAWachtwoord
		{
			get
			{
				return _EAWachtwoord;
			}
			set
			{
				_EAWachtwoord = value;
				RaisePropertyChanged("EAWachtwoord");
			}
		}
		
		public string EAPincode
		{
			get
			{
				return _EAPincode;
			}
			set
			{
				_EAPincode = value;
				RaisePropertyChanged("EAPincode");
			}
		}
		
		public bool OBPerMaand
		{
			get
			{
				return _OBPerMaand;
			}
			set
			{
				_OBPerMaand = value;
				RaisePropertyChanged("OBPerMaand");
			}
		}
		
		public bool LBPerMaand
		{
			get
			{
				return _LBPerMaand;
			}
			set
			{
				_LBPerMaand = value;
				RaisePropertyChanged("LBPerMaand");
			}
		}
		
		public Nullable<System.DateTime> PlanDatumJaarrekening
		{
			get
			{
				return _PlanDatumJaarrekening;
			}
			set
			{
				_PlanDatumJaarrekening = value;
				RaisePropertyChanged("PlanDatumJaarrekening");
			}
		}
		
		public Nullable<int> PlanMaandJaarrekening
		{
			get
			{
				return _PlanMaandJaarrekening;
			}
			set
			{
				_PlanMaandJaarrekening = value;
				RaisePropertyChanged("PlanMaandJaarrekening");
			}
		}
		
		public Nullable<int> PlanDagJaarrekening
		{
			get
			{
				return _PlanDagJaarrekening;
			}
			set
			{
				_PlanDagJaarrekening = value;
				RaisePropertyChanged("PlanDagJaarrekening");
			}
		}
		
		public Nullable<int> Factuur
		{
			get
			{
				return _Factuur;
			}
			set
			{
				_Factuur = value;
				RaisePropertyChanged("Factuur");
			}
		}
		
		public bool chkVrijwilligeControle
		{
			get
			{
				return _chkVrijwilligeControle;
			}
			set
			{
				_chkVrijwilligeControle = value;
				RaisePropertyChanged("chkVrijwilligeControle");
			}
		}
		
		public bool chkWettelijkeControle
		{
			get
			{
				return _chkWettelijkeControle;
			}
			set
			{
				_chkWettelijkeControle = value;
				RaisePropertyChanged("chkWettelijkeControle");
			}
		}
		
		public bool chkOOB
		{
			get
			{
				return _chkOOB;
			}
			set
			{
				_chkOOB = value;
				RaisePropertyChanged("chkOOB");
			}
		}
		
		public Nullable<int> KwaliteitsBeoordelaarIntern
		{
			get
			{
				return _KwaliteitsBeoordelaarIntern;
			}
			set
			{
				_KwaliteitsBeoordelaarIntern = value;
				RaisePropertyChanged("KwaliteitsBeoordelaarIntern");
			}
		}
		
		public Nullable<int> KwaliteitsBeoordelaarExtern
		{
			get
			{
				return _KwaliteitsBeoordelaarExtern;
			}
			set
			{
				_KwaliteitsBeoordelaarExtern = value;
				RaisePropertyChanged("KwaliteitsBeoordelaarExtern");
			}
		}
		
		public Nullable<int> FactuurAanDerde
		{
			get
			{
				return _FactuurAanDerde;
			}
			set
			{
				_FactuurAanDerde = value;
				RaisePropertyChanged("FactuurAanDerde");
			}
		}
		
		public string KlantAccountAOIC
		{
			get
			{
				return _KlantAccountAOIC;
			}
			set
			{
				_KlantAccountAOIC = value;
				RaisePropertyChanged("KlantAccountAOIC");
			}
		}
		
		public string UserNameAOIC
		{
			get
			{
				return _UserNameAOIC;
			}
			set
			{
				_UserNameAOIC = value;
				RaisePropertyChanged("UserNameAOIC");
			}
		}
		
		public string PasswordAOIC
		{
			get
			{
				return _PasswordAOIC;
			}
			set
			{
				_PasswordAOIC = value;
				RaisePropertyChanged("PasswordAOIC");
			}
		}
		
		public Nullable<System.DateTime> AanmeldDatumXBRLKvK
		{
			get
			{
				return _AanmeldDatumXBRLKvK;
			}
			set
			{
				_AanmeldDatumXBRLKvK = value;
				RaisePropertyChanged("AanmeldDatumXBRLKvK");
			}
		}
		
		public Nullable<int> AuSPXBRLKvK
		{
			get
			{
				return _AuSPXBRLKvK;
			}
			set
			{
				_AuSPXBRLKvK = value;
				RaisePropertyChanged("AuSPXBRLKvK");
			}
		}
		
		public Nullable<int> FDFID
		{
			get
			{
				return _FDFID;
			}
			set
			{
				_FDFID = value;
				RaisePropertyChanged("FDFID");
			}
		}
		
		public string MultiValuta
		{
			get
			{
				return _MultiValuta;
			}
			set
			{
				_MultiValuta = value;
				RaisePropertyChanged("MultiValuta");
			}
		}
		
		public string Consolidatie
		{
			get
			{
				return _Consolidatie;
			}
			set
			{
				_Consolidatie = value;
				RaisePropertyChanged("Consolidatie");
			}
		}
		
		public string AfrondingsCode
		{
			get
			{
				return _AfrondingsCode;
			}
			set
			{
				_AfrondingsCode = value;
				RaisePropertyChanged("AfrondingsCode");
			}
		}
		
		public int BoekhoudPeriode
		{
			get
			{
				return _BoekhoudPeriode;
			}
			set
			{
				_BoekhoudPeriode = value;
				RaisePropertyChanged("BoekhoudPeriode");
			}
		}
		
		public int AantalPerioden
		{
			get
			{
				return _AantalPerioden;
			}
			set
			{
				_AantalPerioden = value;
				RaisePropertyChanged("AantalPerioden");
			}
		}
		
		public Nullable<int> VerslagCyclus
		{
			get
			{
				return _VerslagCyclus;
			}
			set
			{
				_VerslagCyclus = value;
				RaisePropertyChanged("VerslagCyclus");
			}
		}
		
		public Nullable<int> XmlAuditFile
		{
			get
			{
				return _XmlAuditFile;
			}
			set
			{
				_XmlAuditFile = value;
				RaisePropertyChanged("XmlAuditFile");
			}
		}
		
		public Nullable<int> SbiCodeID
		{
			get
			{
				return _SbiCodeID;
			}
			set
			{
				_SbiCodeID = value;
				RaisePropertyChanged("SbiCodeID");
			}
		}
		
		/// <summary>
		/// Korting and Kortingspercentage are stored separately. Setting one leaves the other as it
		/// was, and neither is derived from the other.
		/// </summary>
		public decimal Korting
		{
			get
			{
				return _Korting;
			}
			set
			{
				_Korting = value;
				RaisePropertyChanged("Korting");
			}
		}
		
		public Nullable<System.DateTime> Startdatum
		{
			get
			{
				return _Startdatum;
			}
			set
			{
				_Startdatum = value;
				RaisePropertyChanged("Startdatum");
			}
		}
		
		public Nullable<System.DateTime> Einddatum
		{
			get
			{
				return _Einddatum;
			}
			set
			{
				_Einddatum = value;
				RaisePropertyChanged("Einddatum");
			}
		}
		
		public bool IsOpdrachtbevestigingAanwezig
		{
			get
			{
				return _IsOpdrachtbevestigingAanwezig;
			}
			set
			{
				_IsOpdrachtbevestigingAanwezig = value;
				RaisePropertyChanged("IsOpdrachtbevestigingAanwezig");
			}
		}
		
		public bool UrenkolomOpnemen
		{
			get
			{
				return _UrenkolomOpnemen;
			}
			set
			{
				_UrenkolomOpnemen = value;
				RaisePropertyChanged("UrenkolomOpnemen");
			}
		}
		
		public bool BedragenkolomOpnemen
		{
			get
			{
				return _BedragenkolomOpnemen;
			}
			set
			{
				_BedragenkolomOpnemen = value;
				RaisePropertyChanged("BedragenkolomOpnemen");
			}
		}
		
		public bool FactuurbijlageOpnemen
		{
			get
			{
				return _FactuurbijlageOpnemen;
			}
			set
			{
				_FactuurbijlageOpnemen = value;
				RaisePropertyChanged("FactuurbijlageOpnemen");
			}
		}
		
		public string EmailDigitaleFactuur
		{
			get
			{
				return _EmailDigitaleFactuur;
			}
			set
			{
				_EmailDigitaleFactuur = value;
				RaisePropertyChanged("EmailDigitaleFactuur");
			}
		}
		
		public Nullable<int> Betalingstermijn
		{
			get
			{
				return _Betalingstermijn;
			}
			set
			{
				_Betalingstermijn = value;
				RaisePropertyChanged("Betalingstermijn");
			}
		}
		
		public string Vestigingsnummer
		{
			get
			{
				return _Vestigingsnummer;
			}
			set
			{
				_Vestigingsnummer = value;
				RaisePropertyChanged("Vestigingsnummer");
			}
		}
		
		public Nullable<int> AantalWerknemersVastgelegdKvk
		{
			get
			{
				return _AantalWerknemersVastgelegdKvk;
			}
			set
			{
				_AantalWerknemersVastgelegdKvk = value;
				RaisePropertyChanged("AantalWerknemersVastgelegdKvk");
			}
		}
		
		public string OverigeHandelsnamen
		{
			get
			{
				return _OverigeHandelsnamen;
			}
			set
			{
				_OverigeHandelsnamen = value;
				RaisePropertyChanged("OverigeHandelsnamen");
			}
		}
		
		public Nullable<int> Verkoopoppervlakte
		{
			get
			{
				return _Verkoopoppervlakte;
			}
			set
			{
				_Verkoopoppervlakte = value;
				RaisePropertyChanged("Verkoopoppervlakte");
			}
		}
		
		public Nullable<int> AantalVerkooplocaties
		{
			get
			{
				return _AantalVerkooplocaties;
			}
			set
			{
				_AantalVerkooplocaties = value;
				RaisePropertyChanged("AantalVerkooplocaties");
			}
		}
		
		/// <summary>
		/// Setting IsParticulier does not clear or change any other property, such as KvK_nummer or
		/// Rechtsvorm; each value is stored on its own.
		/// </summary>
		public bool IsParticulier
		{
			get
			{
				return _IsParticulier;
			}
			set
			{
				_IsParticulier = value;
				RaisePropertyChanged("IsParticulier");
			}
		}
		
		public Nullable<int> BankID
		{
			get
			{
				return _BankID;
			}
			set
			{
				_BankID = value;
				RaisePropertyChanged("BankID");
			}
		}
		
		public string Bankrekeningnummer
		{
			get
			{
				return _Bankrekeningnummer;
			}
			set
			{
				_Bankrekeningnummer = value;
				RaisePropertyChanged("Bankrekeningnummer");
			}
		}
		
		public Nullable<int> GekoppeldeInspectieID
		{
			get
			{
				return _GekoppeldeInspectieID;
			}
			set
			{
				_GekoppeldeInspectieID = value;
				RaisePropertyChanged("GekoppeldeInspectieID");
			}
		}
		
		public Nullable<int> GekoppeldeKvKID
		{
			get
			{
				return _GekoppeldeKvKID;
			}
			set
			{
				_GekoppeldeKvKID = value;
				RaisePropertyChanged("GekoppeldeKvKID");
			}
		}
		
		public Nullable<int> GekoppeldeUWVID
		{
			get
			{
				return _GekoppeldeUWVID;
			}
			set
			{
				_GekoppeldeUWVID = value;
				RaisePropertyChanged("GekoppeldeUWVID");
			}
		}
		
		public bool IsKvkUittrekselAanwezig
		{
			get
			{
				return _IsKvkUittrekselAanwezig;
			}
			set
			{
				_IsKvkUittrekselAanwezig = value;
				RaisePropertyChanged("IsKvkUittrekselAanwezig");
			}
		}
		
		public Nullable<int> KvkUittrekselDocID
		{
			get
			{
				return _KvkUittrekselDocID;
			}
			set
			{
				_KvkUittrekselDocID = value;
				RaisePropertyChanged("KvkUittrekselDocID");
			}
		}
		
		public Nullable<int> OpdrachtbevestigingDocID
		{
			get
			{
				return _OpdrachtbevestigingDocID;
			}
			set
			{
				_OpdrachtbevestigingDocID = value;
				RaisePropertyChanged("OpdrachtbevestigingDocID");
			}
		}
		
		/// <summary>
		/// Free text with no length or code-list check, so a value like "EURO" or an empty string
		/// is stored as given.
		/// </summary>
		public string CurrencyCode
		{
			get
			{
				return _CurrencyCode;
			}
			set
			{
				_CurrencyCode = value;
				RaisePropertyChanged("CurrencyCode");
			}
		}
		
		public string BIC
		{
			get
			{
				return _BIC;
			}
			set
			{
				_BIC = value;
				RaisePropertyChanged("BIC");
			}
		}
		
		public string PmReportSjabloon
		{
			get
			{
				return _PmReportSjabloon;
			}
			set
			{
				_PmReportSjabloon = value;
				RaisePropertyChanged("PmReportSjabloon");
			}
		}
		
		public string EmailDigitaleFactuur2
		{
			get
			{
				return _EmailDigitaleFactuur2;
			}
			set
			{
				_EmailDigitaleFactuur2 = value;
				RaisePropertyChanged("EmailDigitaleFactuur2");
			}
		}
		
		public Nullable<int> FactuurgroepniveauID
		{
			get
			{
				return _FactuurgroepniveauID;
			}
			set
			{
				_FactuurgroepniveauID = value;
				RaisePropertyChanged("FactuurgroepniveauID");
			}
		}
		
		public bool IsUrenArtikelenRegistreren
		{
			get
			{
				return _IsUrenArtikelenRegistreren;
			}
			set
			{
				_IsUrenArtikelenRegistreren = value;
				RaisePropertyChanged("IsUrenArtikelenRegistreren");
			}
		}
		
		/// <summary>
		/// Assigning null is a real state, distinct from false, and is announced like any other
		/// value.
		/// </summary>
		public Nullable<bool> HeeftSpecificatie
		{
			get
			{
				return _HeeftSpecificatie;
			}
			set
			{
				_HeeftSpecificatie = value;
				RaisePropertyChanged("HeeftSpecificatie");
			}
		}
		
		public Nullable<int> SpecificatiegroepniveauID
		{
			get
			{
				return _SpecificatiegroepniveauID;
			}
			set
			{
				_SpecificatiegroepniveauID = value;
				RaisePropertyChanged("SpecificatiegroepniveauID");
			}
		}
		
		public Nullable<int> SpecificatieniveauID
		{
			get
			{
				return _SpecificatieniveauID;
			}
			set
			{
				_SpecificatieniveauID = value;
				RaisePropertyChanged("SpecificatieniveauID");
			}
		}
		
		public string FactuurTerAttentieVan
		{
			get
			{
				return _FactuurTerAttentieVan;
			}
			set
			{
				_FactuurTerAttentieVan = value;
				RaisePropertyChanged("FactuurTerAttentieVan");
			}
		}
		
		/// <summary>
		/// No range check applies: this and Opslagpercentage accept values such as 150 or -5
		/// unchanged, and null means no value at all rather than 0.
		/// </summary>
		public Nullable<decimal> Kortingspercentage
		{
			get
			{
				return _Kortingspercentage;
			}
			set
			{
				_Kortingspercentage = value;
				RaisePropertyChanged("Kortingspercentage");
			}
		}
		
		public string FactuurTekst
		{
			get
			{
				return _FactuurTekst;
			}
			set
			{
				_FactuurTekst = value;
				RaisePropertyChanged("FactuurTekst");
			}
		}
		
		public Nullable<bool> IsDigitaalFactureren
		{
			get
			{
				return _IsDigitaalFactureren;
			}
			set
			{
				_IsDigitaalFactureren = value;
				RaisePropertyChanged("IsDigitaalFactureren");
			}
		}
		
		public string EmailaanhefDigitaleFactuur
		{
			get
			{
				return _EmailaanhefDigitaleFactuur;
			}
			set
			{
				_EmailaanhefDigitaleFactuur = value;
				RaisePropertyChanged("EmailaanhefDigitaleFactuur");
			}
		}
		
		public string IncassoMandaatID
		{
			get
			{
				return _IncassoMandaatID;
			}
			set
			{
				_IncassoMandaatID = value;
				RaisePropertyChanged("IncassoMandaatID");
			}
		}
		
		public Nullable<decimal> Opslagpercentage
		{
			get
			{
				return _Opslagpercentage;
			}
			set
			{
				_Opslagpercentage = value;
				RaisePropertyChanged("Opslagpercentage");
			}
		}
		
		public Nullable<int> Bedrijfsklasse
		{
			get
			{
				return _Bedrijfsklasse;
			}
			set
			{
				_Bedrijfsklasse = value;
				RaisePropertyChanged("Bedrijfsklasse");
			}
		}


		/// <summary>
		/// Virtual and read by ToString, so assigning null here makes ToString return an empty
		/// string. Only "Relatie" is raised, so observers that display ToString text must react to
		/// that name.
		/// </summary>
		public virtual Relatie Relatie
		{
			get
			{
				return _Relatie;
			}
			set
			{
				_Relatie = value;
				RaisePropertyChanged("Relatie");
			}
		}

		/// <summary>
		/// Two Document references distinguished only by name. Code that assigns them decides which
		/// document each holds, and they are independent of the DocID properties.
		/// </summary>
		public virtual Document tblDoc
		{
			get
			{
				return _tblDoc;
			}
			set
			{
				_tblDoc = value;
				RaisePropertyChanged("tblDoc");
			}
		}

		public virtual Document tblDoc1
		{
			get
			{
				return _tblDoc1;
			}
			set
			{
				_tblDoc1 = value;
				RaisePropertyChanged("tblDoc1");
			}
		}

		/// <summary>
		/// Exists only to carry validation attributes for the MetadataType pairing; its Naam
		/// property never holds Klant data. It is private and reached only through the typeof
		/// reference on Klant. Naam is its only property, so no other Klant property gets rules
		/// from here.
		/// </summary>
		private class Metadata
		{

			/// <summary>
			/// Nothing to initialise, since only the attributes on Naam matter.
			/// </summary>
			public Metadata()
			{
			}

			/// <summary>
			/// Required rejects null and, with its default settings, also an empty or
			/// whitespace-only string. StringLength(50) caps the length, so a 50-character name
			/// passes and a 51-character one fails. Both attributes look up their messages in the
			/// ValidationMessages resources under the keys "Required" and "StringLength".
			/// </summary>
			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ModelRegistratie.Resources.ValidationMessages))]
			[StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ModelRegistratie.Resources.ValidationMessages))]
			public string Naam { get; set; }
		}
	}
}
