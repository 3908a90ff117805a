using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// The client role of a relation (one per relation, same key).
    /// </summary>
    [DisplayName("Klant")]
    [MetadataType(typeof(Metadata))]
    public class Klant : EntityBase, IEntity
    {
        private int _iD;
        private string _klantnummer;
        private bool _isParticulier;
        private bool _isVervallen;
        private string _kvkNummer;
        private string _valutaCode;
        private string _afrondingsCode;
        private int _boekhoudPeriode;
        private int _aantalPerioden;
        private int? _verslagCyclus;
        private bool _isUrenArtikelenRegistreren;
        private Relatie _relatie;
        private string _aansluitnummerUwv;
        private int? _aantalWerknemersVastgelegdKvk;
        private string _aoicGebruikersnaam;
        private string _aoicKlantcode;
        private string _aoicWachtwoord;
        private string _bedrijfsactiviteit;
        private int? _bedrijfsklasse;
        private string _btwIdentificatienummer;
        private string _btwNummer;
        private DateTime? _datumOprichting;
        private string _elektronischeAangifteGebruikersnaam;
        private string _elektronischeAangiftePincode;
        private string _elektronischeAangifteWachtwoord;
        private string _emailDigitaleFactuur;
        private string _emailDigitaleFactuur2;
        private string _entiteitsnummer;
        private int? _externeKwaliteitsbeoordelaarID;
        private DateTime? _inschrijfdatumKvK;
        private bool? _isDigitaalFactureren;
        private int? _klantgroepID;
        private int? _kvkUittrekselDocID;
        private string _lhNummer;
        private string _overigeHandelsnamen;
        private string _pmReportSjabloon;
        private string _rSIN;
        private int? _rechtsvormID;
        private int? _sbiCodeID;
        private DateTime? _startdatum;
        private string _vestigingsnummer;
        private int? _clientbegeleiderID;
        private int? _accountantID;
        private int? _fiscaalAdviseurID;
        private int? _declarantID;
        private int? _brancheID;
        private int? _branchegroepID;
        private int? _btwSoortID;
        private Personeelslid _clientbegeleider;
        private Personeelslid _accountant;
        private Personeelslid _fiscaalAdviseur;
        private Personeelslid _declarant;
        private Branche _branche;
        private Branchegroep _branchegroep;
        private BtwSoort _btwSoort;
        private Klantgroep _klantgroep;
        private Rechtsvorm _rechtsvorm;
        private SbiCode _sbiCode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Klantnummer
        {
            get { return _klantnummer; }
            set { _klantnummer = value; RaisePropertyChanged("Klantnummer"); }
        }

        public bool IsParticulier
        {
            get { return _isParticulier; }
            set { _isParticulier = value; RaisePropertyChanged("IsParticulier"); }
        }

        public bool IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; RaisePropertyChanged("IsVervallen"); }
        }

        public string KvkNummer
        {
            get { return _kvkNummer; }
            set { _kvkNummer = value; RaisePropertyChanged("KvkNummer"); }
        }

        public string ValutaCode
        {
            get { return _valutaCode; }
            set { _valutaCode = value; RaisePropertyChanged("ValutaCode"); }
        }

        public string AfrondingsCode
        {
            get { return _afrondingsCode; }
            set { _afrondingsCode = value; RaisePropertyChanged("AfrondingsCode"); }
        }

        public int BoekhoudPeriode
        {
            get { return _boekhoudPeriode; }
            set { _boekhoudPeriode = value; RaisePropertyChanged("BoekhoudPeriode"); }
        }

        public int AantalPerioden
        {
            get { return _aantalPerioden; }
            set { _aantalPerioden = value; RaisePropertyChanged("AantalPerioden"); }
        }

        public int? VerslagCyclus
        {
            get { return _verslagCyclus; }
            set { _verslagCyclus = value; RaisePropertyChanged("VerslagCyclus"); }
        }

        public bool IsUrenArtikelenRegistreren
        {
            get { return _isUrenArtikelenRegistreren; }
            set { _isUrenArtikelenRegistreren = value; RaisePropertyChanged("IsUrenArtikelenRegistreren"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public string AansluitnummerUwv
        {
            get { return _aansluitnummerUwv; }
            set { _aansluitnummerUwv = value; RaisePropertyChanged("AansluitnummerUwv"); }
        }

        public int? AantalWerknemersVastgelegdKvk
        {
            get { return _aantalWerknemersVastgelegdKvk; }
            set { _aantalWerknemersVastgelegdKvk = value; RaisePropertyChanged("AantalWerknemersVastgelegdKvk"); }
        }

        public string AoicGebruikersnaam
        {
            get { return _aoicGebruikersnaam; }
            set { _aoicGebruikersnaam = value; RaisePropertyChanged("AoicGebruikersnaam"); }
        }

        public string AoicKlantcode
        {
            get { return _aoicKlantcode; }
            set { _aoicKlantcode = value; RaisePropertyChanged("AoicKlantcode"); }
        }

        public string AoicWachtwoord
        {
            get { return _aoicWachtwoord; }
            set { _aoicWachtwoord = value; RaisePropertyChanged("AoicWachtwoord"); }
        }

        public string Bedrijfsactiviteit
        {
            get { return _bedrijfsactiviteit; }
            set { _bedrijfsactiviteit = value; RaisePropertyChanged("Bedrijfsactiviteit"); }
        }

        public int? Bedrijfsklasse
        {
            get { return _bedrijfsklasse; }
            set { _bedrijfsklasse = value; RaisePropertyChanged("Bedrijfsklasse"); }
        }

        public string BtwIdentificatienummer
        {
            get { return _btwIdentificatienummer; }
            set { _btwIdentificatienummer = value; RaisePropertyChanged("BtwIdentificatienummer"); }
        }

        public string BtwNummer
        {
            get { return _btwNummer; }
            set { _btwNummer = value; RaisePropertyChanged("BtwNummer"); }
        }

        public DateTime? DatumOprichting
        {
            get { return _datumOprichting; }
            set { _datumOprichting = value; RaisePropertyChanged("DatumOprichting"); }
        }

        public string ElektronischeAangifteGebruikersnaam
        {
            get { return _elektronischeAangifteGebruikersnaam; }
            set { _elektronischeAangifteGebruikersnaam = value; RaisePropertyChanged("ElektronischeAangifteGebruikersnaam"); }
        }

        public string ElektronischeAangiftePincode
        {
            get { return _elektronischeAangiftePincode; }
            set { _elektronischeAangiftePincode = value; RaisePropertyChanged("ElektronischeAangiftePincode"); }
        }

        public string ElektronischeAangifteWachtwoord
        {
            get { return _elektronischeAangifteWachtwoord; }
            set { _elektronischeAangifteWachtwoord = value; RaisePropertyChanged("ElektronischeAangifteWachtwoord"); }
        }

        public string EmailDigitaleFactuur
        {
            get { return _emailDigitaleFactuur; }
            set { _emailDigitaleFactuur = value; RaisePropertyChanged("EmailDigitaleFactuur"); }
        }

        public string EmailDigitaleFactuur2
        {
            get { return _emailDigitaleFactuur2; }
            set { _emailDigitaleFactuur2 = value; RaisePropertyChanged("EmailDigitaleFactuur2"); }
        }

        public string Entiteitsnummer
        {
            get { return _entiteitsnummer; }
            set { _entiteitsnummer = value; RaisePropertyChanged("Entiteitsnummer"); }
        }

        public int? ExterneKwaliteitsbeoordelaarID
        {
            get { return _externeKwaliteitsbeoordelaarID; }
            set { _externeKwaliteitsbeoordelaarID = value; RaisePropertyChanged("ExterneKwaliteitsbeoordelaarID"); }
        }

        public DateTime? InschrijfdatumKvK
        {
            get { return _inschrijfdatumKvK; }
            set { _inschrijfdatumKvK = value; RaisePropertyChanged("InschrijfdatumKvK"); }
        }

        public bool? IsDigitaalFactureren
        {
            get { return _isDigitaalFactureren; }
            set { _isDigitaalFactureren = value; RaisePropertyChanged("IsDigitaalFactureren"); }
        }

        public int? KlantgroepID
        {
            get { return _klantgroepID; }
            set { _klantgroepID = value; RaisePropertyChanged("KlantgroepID"); }
        }

        public int? KvkUittrekselDocID
        {
            get { return _kvkUittrekselDocID; }
            set { _kvkUittrekselDocID = value; RaisePropertyChanged("KvkUittrekselDocID"); }
        }

        public string LhNummer
        {
            get { return _lhNummer; }
            set { _lhNummer = value; RaisePropertyChanged("LhNummer"); }
        }

        public string OverigeHandelsnamen
        {
            get { return _overigeHandelsnamen; }
            set { _overigeHandelsnamen = value; RaisePropertyChanged("OverigeHandelsnamen"); }
        }

        public string PmReportSjabloon
        {
            get { return _pmReportSjabloon; }
            set { _pmReportSjabloon = value; RaisePropertyChanged("PmReportSjabloon"); }
        }

        public string RSIN
        {
            get { return _rSIN; }
            set { _rSIN = value; RaisePropertyChanged("RSIN"); }
        }

        public int? RechtsvormID
        {
            get { return _rechtsvormID; }
            set { _rechtsvormID = value; RaisePropertyChanged("RechtsvormID"); }
        }

        public int? SbiCodeID
        {
            get { return _sbiCodeID; }
            set { _sbiCodeID = value; RaisePropertyChanged("SbiCodeID"); }
        }

        public DateTime? Startdatum
        {
            get { return _startdatum; }
            set { _startdatum = value; RaisePropertyChanged("Startdatum"); }
        }

        public string Vestigingsnummer
        {
            get { return _vestigingsnummer; }
            set { _vestigingsnummer = value; RaisePropertyChanged("Vestigingsnummer"); }
        }

        /// <summary>
        /// The client's own bank (not one of its KlantBanken).
        /// </summary>
        public int? BankID
        {
            get { return _bankID; }
            set { _bankID = value; RaisePropertyChanged("BankID"); }
        }
        private int? _bankID;

        /// <summary>
        /// The relation that receives this client's invoices.
        /// </summary>
        public int? FactuurRelatieID
        {
            get { return _factuurRelatieID; }
            set { _factuurRelatieID = value; RaisePropertyChanged("FactuurRelatieID"); }
        }
        private int? _factuurRelatieID;

        public virtual Relatie FactuurRelatie
        {
            get { return _factuurRelatie; }
            set { _factuurRelatie = value; RaisePropertyChanged("FactuurRelatie"); }
        }
        private Relatie _factuurRelatie;

        /// <summary>
        /// The client's own PMReport specifications (tblPMReportSpecificaties.RelatieID).
        /// </summary>
        public virtual ObservableCollection<PmReportSpecificatie> PmReportSpecificaties
        {
            get { return _pmReportSpecificaties; }
            set { _pmReportSpecificaties = value; RaisePropertyChanged("PmReportSpecificaties"); }
        }
        private ObservableCollection<PmReportSpecificatie> _pmReportSpecificaties = new ObservableCollection<PmReportSpecificatie>();

        public int? ClientbegeleiderID
        {
            get { return _clientbegeleiderID; }
            set { _clientbegeleiderID = value; RaisePropertyChanged("ClientbegeleiderID"); }
        }

        public int? AccountantID
        {
            get { return _accountantID; }
            set { _accountantID = value; RaisePropertyChanged("AccountantID"); }
        }

        public int? FiscaalAdviseurID
        {
            get { return _fiscaalAdviseurID; }
            set { _fiscaalAdviseurID = value; RaisePropertyChanged("FiscaalAdviseurID"); }
        }

        public int? DeclarantID
        {
            get { return _declarantID; }
            set { _declarantID = value; RaisePropertyChanged("DeclarantID"); }
        }

        public int? BrancheID
        {
            get { return _brancheID; }
            set { _brancheID = value; RaisePropertyChanged("BrancheID"); }
        }

        public int? BranchegroepID
        {
            get { return _branchegroepID; }
            set { _branchegroepID = value; RaisePropertyChanged("BranchegroepID"); }
        }

        public int? BtwSoortID
        {
            get { return _btwSoortID; }
            set { _btwSoortID = value; RaisePropertyChanged("BtwSoortID"); }
        }

        public virtual Personeelslid Clientbegeleider
        {
            get { return _clientbegeleider; }
            set { _clientbegeleider = value; RaisePropertyChanged("Clientbegeleider"); }
        }

        public virtual Personeelslid Accountant
        {
            get { return _accountant; }
            set { _accountant = value; RaisePropertyChanged("Accountant"); }
        }

        public virtual Personeelslid FiscaalAdviseur
        {
            get { return _fiscaalAdviseur; }
            set { _fiscaalAdviseur = value; RaisePropertyChanged("FiscaalAdviseur"); }
        }

        public virtual Personeelslid Declarant
        {
            get { return _declarant; }
            set { _declarant = value; RaisePropertyChanged("Declarant"); }
        }

        public virtual Branche Branche
        {
            get { return _branche; }
            set { _branche = value; RaisePropertyChanged("Branche"); }
        }

        public virtual Branchegroep Branchegroep
        {
            get { return _branchegroep; }
            set { _branchegroep = value; RaisePropertyChanged("Branchegroep"); }
        }

        public virtual BtwSoort BtwSoort
        {
            get { return _btwSoort; }
            set { _btwSoort = value; RaisePropertyChanged("BtwSoort"); }
        }

        public virtual Klantgroep Klantgroep
        {
            get { return _klantgroep; }
            set { _klantgroep = value; RaisePropertyChanged("Klantgroep"); }
        }

        public virtual Rechtsvorm Rechtsvorm
        {
            get { return _rechtsvorm; }
            set { _rechtsvorm = value; RaisePropertyChanged("Rechtsvorm"); }
        }

        public virtual SbiCode SbiCode
        {
            get { return _sbiCode; }
            set { _sbiCode = value; RaisePropertyChanged("SbiCode"); }
        }

      /// <summary>
      /// A client without an establishment address, or with one in the Netherlands, is Dutch; Dutch
      /// numbers are checked and masked.
      /// </summary>
      public bool IsGevestigdInNederland => Relatie == null || Relatie.IsGevestigdInNederland;

        public class Metadata
        {
        }
    }
}
