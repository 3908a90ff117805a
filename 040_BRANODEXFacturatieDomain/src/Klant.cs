using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The client role of a relation, with its invoice settings.
    /// </summary>
    [DisplayName("Klant")]
    [MetadataType(typeof(Metadata))]
    public class Klant : EntityBase, IEntity
    {
        private int _iD;
        private string _klantnummer;
        private bool _isVervallen;
        private string _kvkNummer;
        private string _btwIdentificatienummer;
        private string _bankrekeningnummer;
        private string _incassoMandaatID;
        private bool _isParticulier;
        private bool _isIncasso;
        private int? _betalingstermijn;
        private string _emailDigitaleFactuur;
        private string _emailDigitaleFactuur2;
        private string _emailaanhefDigitaleFactuur;
        private bool? _isDigitaalFactureren;
        private string _factuurTekst;
        private string _factuurTerAttentieVan;
        private decimal? _kortingspercentage;
        private decimal? _opslagpercentage;
        private int? _factuurgroepniveauID;
        private int? _factuurniveauID;
        private bool? _heeftSpecificatie;
        private int? _specificatiegroepniveauID;
        private int? _specificatieniveauID;
        private int? _declarantID;
        private int? _factuurNaarRelatieID;
        private int? _btwTypeID;
        private int? _tariefgroepID;
        private BtwType _btwType;
        private Personeelslid _declarant;
        private Relatie _factuurNaarRelatie;
        private KlantTariefgroep _tariefgroep;
        private int? _bankID;
        private int? _factuursjabloonID;
        private int? _abonnementFactuursjabloonID;
        private int? _afspraakFactuursjabloonID;
        private Relatie _relatie;
        private Bank _bank;
        private Factuursjabloon _factuursjabloon;
        private Factuursjabloon _abonnementFactuursjabloon;
        private Factuursjabloon _afspraakFactuursjabloon;
        private bool _isGevestigdInNederland;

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

        public string BtwIdentificatienummer
        {
            get { return _btwIdentificatienummer; }
            set { _btwIdentificatienummer = value; RaisePropertyChanged("BtwIdentificatienummer"); }
        }

        public string Bankrekeningnummer
        {
            get { return _bankrekeningnummer; }
            set { _bankrekeningnummer = value; RaisePropertyChanged("Bankrekeningnummer"); }
        }

        public string IncassoMandaatID
        {
            get { return _incassoMandaatID; }
            set { _incassoMandaatID = value; RaisePropertyChanged("IncassoMandaatID"); }
        }

        public bool IsParticulier
        {
            get { return _isParticulier; }
            set { _isParticulier = value; RaisePropertyChanged("IsParticulier"); }
        }

        public bool IsIncasso
        {
            get { return _isIncasso; }
            set { _isIncasso = value; RaisePropertyChanged("IsIncasso"); }
        }

        public int? Betalingstermijn
        {
            get { return _betalingstermijn; }
            set { _betalingstermijn = value; RaisePropertyChanged("Betalingstermijn"); }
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

        public string EmailaanhefDigitaleFactuur
        {
            get { return _emailaanhefDigitaleFactuur; }
            set { _emailaanhefDigitaleFactuur = value; RaisePropertyChanged("EmailaanhefDigitaleFactuur"); }
        }

        public bool? IsDigitaalFactureren
        {
            get { return _isDigitaalFactureren; }
            set { _isDigitaalFactureren = value; RaisePropertyChanged("IsDigitaalFactureren"); }
        }

        public string FactuurTekst
        {
            get { return _factuurTekst; }
            set { _factuurTekst = value; RaisePropertyChanged("FactuurTekst"); }
        }

        public string FactuurTerAttentieVan
        {
            get { return _factuurTerAttentieVan; }
            set { _factuurTerAttentieVan = value; RaisePropertyChanged("FactuurTerAttentieVan"); }
        }

        public decimal? Kortingspercentage
        {
            get { return _kortingspercentage; }
            set { _kortingspercentage = value; RaisePropertyChanged("Kortingspercentage"); }
        }

        public decimal? Opslagpercentage
        {
            get { return _opslagpercentage; }
            set { _opslagpercentage = value; RaisePropertyChanged("Opslagpercentage"); }
        }

        public int? FactuurgroepniveauID
        {
            get { return _factuurgroepniveauID; }
            set { _factuurgroepniveauID = value; RaisePropertyChanged("FactuurgroepniveauID"); }
        }

        public int? FactuurniveauID
        {
            get { return _factuurniveauID; }
            set { _factuurniveauID = value; RaisePropertyChanged("FactuurniveauID"); }
        }

        public bool? HeeftSpecificatie
        {
            get { return _heeftSpecificatie; }
            set { _heeftSpecificatie = value; RaisePropertyChanged("HeeftSpecificatie"); }
        }

        public int? SpecificatiegroepniveauID
        {
            get { return _specificatiegroepniveauID; }
            set { _specificatiegroepniveauID = value; RaisePropertyChanged("SpecificatiegroepniveauID"); }
        }

        public int? SpecificatieniveauID
        {
            get { return _specificatieniveauID; }
            set { _specificatieniveauID = value; RaisePropertyChanged("SpecificatieniveauID"); }
        }

        public int? DeclarantID
        {
            get { return _declarantID; }
            set { _declarantID = value; RaisePropertyChanged("DeclarantID"); }
        }

        public int? FactuurNaarRelatieID
        {
            get { return _factuurNaarRelatieID; }
            set { _factuurNaarRelatieID = value; RaisePropertyChanged("FactuurNaarRelatieID"); }
        }

        public int? BtwTypeID
        {
            get { return _btwTypeID; }
            set { _btwTypeID = value; RaisePropertyChanged("BtwTypeID"); }
        }

        public int? TariefgroepID
        {
            get { return _tariefgroepID; }
            set { _tariefgroepID = value; RaisePropertyChanged("TariefgroepID"); }
        }

        public virtual BtwType BtwType
        {
            get { return _btwType; }
            set { _btwType = value; RaisePropertyChanged("BtwType"); }
        }

        public virtual Personeelslid Declarant
        {
            get { return _declarant; }
            set { _declarant = value; RaisePropertyChanged("Declarant"); }
        }

        public virtual Relatie FactuurNaarRelatie
        {
            get { return _factuurNaarRelatie; }
            set { _factuurNaarRelatie = value; RaisePropertyChanged("FactuurNaarRelatie"); }
        }

        public virtual KlantTariefgroep Tariefgroep
        {
            get { return _tariefgroep; }
            set { _tariefgroep = value; RaisePropertyChanged("Tariefgroep"); }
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

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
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

        public bool IsGevestigdInNederland
        {
            get { return _isGevestigdInNederland; }
            set { _isGevestigdInNederland = value; RaisePropertyChanged("IsGevestigdInNederland"); }
        }

        private string _licentienummer;

        public string Licentienummer
        {
            get { return _licentienummer; }
            set { _licentienummer = value; RaisePropertyChanged("Licentienummer"); }
        }

        private string _licentiewachtwoord;

        public string Licentiewachtwoord
        {
            get { return _licentiewachtwoord; }
            set { _licentiewachtwoord = value; RaisePropertyChanged("Licentiewachtwoord"); }
        }

        public class Metadata
        {
        }
    }
}
