using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An entity (office unit) that sends invoices, with its invoice settings.
    /// </summary>
    [DisplayName("Entiteit")]
    [MetadataType(typeof(Metadata))]
    public class Entiteit : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _straat;
        private string _huisnummer;
        private string _postcode;
        private string _plaats;
        private string _volledigHuisnummer;
        private string _telefoonnummer;
        private string _email;
        private string _kvkNummer;
        private string _btwNummer;
        private string _bankrekeningnummer;
        private string _incassantID;
        private int _betalingstermijn;
        private string _btwFactuurtekst;
        private string _factuurKoptekst;
        private string _factuurTavPrefix;
        private string _factuurTekst;
        private string _factuurValutateken;
        private string _kortingFactuurtekst;
        private string _opslagFactuurtekst;
        private string _werkcodeEenheidFactuurtekst;
        private decimal _kortingspercentage;
        private decimal _opslagpercentage;
        private int _factuurvolgnummer;
        private int _factuurgroepniveauID;
        private int _factuurniveauID;
        private int _specificatiegroepniveauID;
        private int _specificatieniveauID;
        private bool _heeftSpecificatie;
        private bool _heeftEmailUblBijlage;
        private bool _isDigitaalFactureren;
        private string _emailDigitaleFactuur;
        private string _emailaanhefDigitaleFactuur;
        private int? _landID;
        private int? _bankID;
        private int? _factuursjabloonID;
        private int? _abonnementFactuursjabloonID;
        private int? _afspraakFactuursjabloonID;
        private int? _emailsjabloonID;
        private int? _paymentLinkFactuurEmailsjabloonId;
        private Land _land;
        private Bank _bank;
        private Factuursjabloon _factuursjabloon;
        private Factuursjabloon _abonnementFactuursjabloon;
        private Factuursjabloon _afspraakFactuursjabloon;
        private FactuurEmailsjabloon _emailsjabloon;
        private FactuurEmailsjabloon _paymentLinkFactuurEmailsjabloon;
        private ObservableCollection<PaymentProviderAccount> _paymentProviderAccounts;

        public Entiteit()
        {
            PaymentProviderAccounts = new ObservableCollection<PaymentProviderAccount>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public string Straat
        {
            get { return _straat; }
            set { _straat = value; RaisePropertyChanged("Straat"); }
        }

        public string Huisnummer
        {
            get { return _huisnummer; }
            set { _huisnummer = value; RaisePropertyChanged("Huisnummer"); }
        }

        public string Postcode
        {
            get { return _postcode; }
            set { _postcode = value; RaisePropertyChanged("Postcode"); }
        }

        public string Plaats
        {
            get { return _plaats; }
            set { _plaats = value; RaisePropertyChanged("Plaats"); }
        }

        public string VolledigHuisnummer
        {
            get { return _volledigHuisnummer; }
            set { _volledigHuisnummer = value; RaisePropertyChanged("VolledigHuisnummer"); }
        }

        public string Telefoonnummer
        {
            get { return _telefoonnummer; }
            set { _telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
        }

        public string Email
        {
            get { return _email; }
            set { _email = value; RaisePropertyChanged("Email"); }
        }

        public string KvkNummer
        {
            get { return _kvkNummer; }
            set { _kvkNummer = value; RaisePropertyChanged("KvkNummer"); }
        }

        public string BtwNummer
        {
            get { return _btwNummer; }
            set { _btwNummer = value; RaisePropertyChanged("BtwNummer"); }
        }

        public string Bankrekeningnummer
        {
            get { return _bankrekeningnummer; }
            set { _bankrekeningnummer = value; RaisePropertyChanged("Bankrekeningnummer"); }
        }

        public string IncassantID
        {
            get { return _incassantID; }
            set { _incassantID = value; RaisePropertyChanged("IncassantID"); }
        }

        public int Betalingstermijn
        {
            get { return _betalingstermijn; }
            set { _betalingstermijn = value; RaisePropertyChanged("Betalingstermijn"); }
        }

        public string BtwFactuurtekst
        {
            get { return _btwFactuurtekst; }
            set { _btwFactuurtekst = value; RaisePropertyChanged("BtwFactuurtekst"); }
        }

        public string FactuurKoptekst
        {
            get { return _factuurKoptekst; }
            set { _factuurKoptekst = value; RaisePropertyChanged("FactuurKoptekst"); }
        }

        public string FactuurTavPrefix
        {
            get { return _factuurTavPrefix; }
            set { _factuurTavPrefix = value; RaisePropertyChanged("FactuurTavPrefix"); }
        }

        public string FactuurTekst
        {
            get { return _factuurTekst; }
            set { _factuurTekst = value; RaisePropertyChanged("FactuurTekst"); }
        }

        public string FactuurValutateken
        {
            get { return _factuurValutateken; }
            set { _factuurValutateken = value; RaisePropertyChanged("FactuurValutateken"); }
        }

        public string KortingFactuurtekst
        {
            get { return _kortingFactuurtekst; }
            set { _kortingFactuurtekst = value; RaisePropertyChanged("KortingFactuurtekst"); }
        }

        public string OpslagFactuurtekst
        {
            get { return _opslagFactuurtekst; }
            set { _opslagFactuurtekst = value; RaisePropertyChanged("OpslagFactuurtekst"); }
        }

        public string WerkcodeEenheidFactuurtekst
        {
            get { return _werkcodeEenheidFactuurtekst; }
            set { _werkcodeEenheidFactuurtekst = value; RaisePropertyChanged("WerkcodeEenheidFactuurtekst"); }
        }

        public decimal Kortingspercentage
        {
            get { return _kortingspercentage; }
            set { _kortingspercentage = value; RaisePropertyChanged("Kortingspercentage"); }
        }

        public decimal Opslagpercentage
        {
            get { return _opslagpercentage; }
            set { _opslagpercentage = value; RaisePropertyChanged("Opslagpercentage"); }
        }

        public int Factuurvolgnummer
        {
            get { return _factuurvolgnummer; }
            set { _factuurvolgnummer = value; RaisePropertyChanged("Factuurvolgnummer"); }
        }

        public int FactuurgroepniveauID
        {
            get { return _factuurgroepniveauID; }
            set { _factuurgroepniveauID = value; RaisePropertyChanged("FactuurgroepniveauID"); }
        }

        public int FactuurniveauID
        {
            get { return _factuurniveauID; }
            set { _factuurniveauID = value; RaisePropertyChanged("FactuurniveauID"); }
        }

        public int SpecificatiegroepniveauID
        {
            get { return _specificatiegroepniveauID; }
            set { _specificatiegroepniveauID = value; RaisePropertyChanged("SpecificatiegroepniveauID"); }
        }

        public int SpecificatieniveauID
        {
            get { return _specificatieniveauID; }
            set { _specificatieniveauID = value; RaisePropertyChanged("SpecificatieniveauID"); }
        }

        public bool HeeftSpecificatie
        {
            get { return _heeftSpecificatie; }
            set { _heeftSpecificatie = value; RaisePropertyChanged("HeeftSpecificatie"); }
        }

        public bool HeeftEmailUblBijlage
        {
            get { return _heeftEmailUblBijlage; }
            set { _heeftEmailUblBijlage = value; RaisePropertyChanged("HeeftEmailUblBijlage"); }
        }

        public bool IsDigitaalFactureren
        {
            get { return _isDigitaalFactureren; }
            set { _isDigitaalFactureren = value; RaisePropertyChanged("IsDigitaalFactureren"); }
        }

        public string EmailDigitaleFactuur
        {
            get { return _emailDigitaleFactuur; }
            set { _emailDigitaleFactuur = value; RaisePropertyChanged("EmailDigitaleFactuur"); }
        }

        public string EmailaanhefDigitaleFactuur
        {
            get { return _emailaanhefDigitaleFactuur; }
            set { _emailaanhefDigitaleFactuur = value; RaisePropertyChanged("EmailaanhefDigitaleFactuur"); }
        }

        public int? LandID
        {
            get { return _landID; }
            set { _landID = value; RaisePropertyChanged("LandID"); }
        }

        public int? BankID
        {
            get { return _bankID; }
            set { _bankID = value; RaisePropertyChanged("BankID"); }
        }

        public int? FactuursjabloonID
        {
            get { return _factuursjabloonID; }
            set { _factuursjabloonID = value; RaisePropertyChanged("FactuursjabloonID"); }
        }

        public int? AbonnementFactuursjabloonID
        {
            get { return _abonnementFactuursjabloonID; }
            set { _abonnementFactuursjabloonID = value; RaisePropertyChanged("AbonnementFactuursjabloonID"); }
        }

        public int? AfspraakFactuursjabloonID
        {
            get { return _afspraakFactuursjabloonID; }
            set { _afspraakFactuursjabloonID = value; RaisePropertyChanged("AfspraakFactuursjabloonID"); }
        }

        public int? EmailsjabloonID
        {
            get { return _emailsjabloonID; }
            set { _emailsjabloonID = value; RaisePropertyChanged("EmailsjabloonID"); }
        }

        public int? PaymentLinkFactuurEmailsjabloonId
        {
            get { return _paymentLinkFactuurEmailsjabloonId; }
            set { _paymentLinkFactuurEmailsjabloonId = value; RaisePropertyChanged("PaymentLinkFactuurEmailsjabloonId"); }
        }

        public virtual Land Land
        {
            get { return _land; }
            set { _land = value; RaisePropertyChanged("Land"); }
        }

        public virtual Bank Bank
        {
            get { return _bank; }
            set { _bank = value; RaisePropertyChanged("Bank"); }
        }

        public virtual Factuursjabloon Factuursjabloon
        {
            get { return _factuursjabloon; }
            set { _factuursjabloon = value; RaisePropertyChanged("Factuursjabloon"); }
        }

        public virtual Factuursjabloon AbonnementFactuursjabloon
        {
            get { return _abonnementFactuursjabloon; }
            set { _abonnementFactuursjabloon = value; RaisePropertyChanged("AbonnementFactuursjabloon"); }
        }

        public virtual Factuursjabloon AfspraakFactuursjabloon
        {
            get { return _afspraakFactuursjabloon; }
            set { _afspraakFactuursjabloon = value; RaisePropertyChanged("AfspraakFactuursjabloon"); }
        }

        public virtual FactuurEmailsjabloon Emailsjabloon
        {
            get { return _emailsjabloon; }
            set { _emailsjabloon = value; RaisePropertyChanged("Emailsjabloon"); }
        }

        public virtual FactuurEmailsjabloon PaymentLinkFactuurEmailsjabloon
        {
            get { return _paymentLinkFactuurEmailsjabloon; }
            set { _paymentLinkFactuurEmailsjabloon = value; RaisePropertyChanged("PaymentLinkFactuurEmailsjabloon"); }
        }

        public virtual ObservableCollection<PaymentProviderAccount> PaymentProviderAccounts
        {
            get { return _paymentProviderAccounts; }
            set { _paymentProviderAccounts = value; RaisePropertyChanged("PaymentProviderAccounts"); }
        }

      /// <summary>
      /// The number the next invoice of this entity gets.
      /// </summary>
      public string EerstvolgendFactuurnummer => Factuurvolgnummer.ToString();

      public override string ToString() => Naam ?? base.ToString();

        private string _huisnummertoevoeging;

        public string Huisnummertoevoeging
        {
            get { return _huisnummertoevoeging; }
            set { _huisnummertoevoeging = value; RaisePropertyChanged("Huisnummertoevoeging"); }
        }

        /// <summary>
        /// Addresses in this country are printed without the country line.
        /// </summary>
        private int? _skipAdresseringLandID;

        public int? SkipAdresseringLandID
        {
            get { return _skipAdresseringLandID; }
            set { _skipAdresseringLandID = value; RaisePropertyChanged("SkipAdresseringLandID"); }
        }

        private bool _isActief;

        public bool IsActief
        {
            get { return _isActief; }
            set { _isActief = value; RaisePropertyChanged("IsActief"); }
        }

      /// <summary>
      /// An entity without a country counts as established in the Netherlands.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsGevestigdInNederland => Land == null || string.Equals(Land.IsoCode2, "NL", StringComparison.OrdinalIgnoreCase);

        public class Metadata
        {
        }
    }
}
