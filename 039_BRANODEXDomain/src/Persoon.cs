using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A natural person: contact person, partner, child or shareholder of a relation.
    /// </summary>
    [DisplayName("Persoon")]
    [MetadataType(typeof(Metadata))]
    public class Persoon : EntityBase, IEntity
    {
        private int _iD;
        private string _achternaam;
        private string _voorletters;
        private string _voorvoegsels;
        private string _roepnaam;
        private string _volledigeNaam;
        private string _email;
        private int? _aanhefID;
        private int? _adresID;
        private Aanhef _aanhef;
        private Adres _adres;
        private ObservableCollection<RelatieContactpersoon> _relatieContactpersonen;
        private string _tussenvoegsels;
        private string _achtervoegsels;
        private string _geboortenaam;
        private string _bSN;
        private bool _isBsnMaskEnabled;
        private bool _isVrouw;
        private DateTime? _geboortedatum;
        private string _geboorteplaats;
        private DateTime? _overlijdensdatum;
        private string _telefoonPrive;
        private string _linkedIn;
        private string _facebook;
        private string _twitter;
        private Guid? _crmPersonId;
        private string _crmPersonName;
        private PersoonFoto _persoonFoto;
        private ObservableCollection<Persoonsdocument> _documenten;
        private ObservableCollection<Kindrelatie> _isKindrelaties;
        private ObservableCollection<Kindrelatie> _isOuderrelaties;
        private ObservableCollection<Partnerrelatie> _partnerrelaties;

        public Persoon()
        {
            RelatieContactpersonen = new ObservableCollection<RelatieContactpersoon>();
            Documenten = new ObservableCollection<Persoonsdocument>();
            IsKindrelaties = new ObservableCollection<Kindrelatie>();
            IsOuderrelaties = new ObservableCollection<Kindrelatie>();
            Partnerrelaties = new ObservableCollection<Partnerrelatie>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Achternaam
        {
            get { return _achternaam; }
            set { _achternaam = value; RaisePropertyChanged("Achternaam"); }
        }

        public string Voorletters
        {
            get { return _voorletters; }
            set { _voorletters = value; RaisePropertyChanged("Voorletters"); }
        }

        public string Voorvoegsels
        {
            get { return _voorvoegsels; }
            set { _voorvoegsels = value; RaisePropertyChanged("Voorvoegsels"); }
        }

        public string Roepnaam
        {
            get { return _roepnaam; }
            set { _roepnaam = value; RaisePropertyChanged("Roepnaam"); }
        }

        public string VolledigeNaam
        {
            get { return _volledigeNaam; }
            set { _volledigeNaam = value; RaisePropertyChanged("VolledigeNaam"); }
        }

        public string Email
        {
            get { return _email; }
            set { _email = value; RaisePropertyChanged("Email"); }
        }

        public int? AanhefID
        {
            get { return _aanhefID; }
            set { _aanhefID = value; RaisePropertyChanged("AanhefID"); }
        }

        public int? AdresID
        {
            get { return _adresID; }
            set { _adresID = value; RaisePropertyChanged("AdresID"); }
        }

        public virtual Aanhef Aanhef
        {
            get { return _aanhef; }
            set { _aanhef = value; RaisePropertyChanged("Aanhef"); }
        }

        public virtual Adres Adres
        {
            get { return _adres; }
            set { _adres = value; RaisePropertyChanged("Adres"); }
        }

        public virtual ObservableCollection<RelatieContactpersoon> RelatieContactpersonen
        {
            get { return _relatieContactpersonen; }
            set { _relatieContactpersonen = value; RaisePropertyChanged("RelatieContactpersonen"); }
        }

        public string Tussenvoegsels
        {
            get { return _tussenvoegsels; }
            set { _tussenvoegsels = value; RaisePropertyChanged("Tussenvoegsels"); }
        }

        public string Achtervoegsels
        {
            get { return _achtervoegsels; }
            set { _achtervoegsels = value; RaisePropertyChanged("Achtervoegsels"); }
        }

        public string Geboortenaam
        {
            get { return _geboortenaam; }
            set { _geboortenaam = value; RaisePropertyChanged("Geboortenaam"); }
        }

        public string BSN
        {
            get { return _bSN; }
            set { _bSN = value; RaisePropertyChanged("BSN"); }
        }

        public bool IsBsnMaskEnabled
        {
            get { return _isBsnMaskEnabled; }
            set { _isBsnMaskEnabled = value; RaisePropertyChanged("IsBsnMaskEnabled"); }
        }

        public bool IsVrouw
        {
            get { return _isVrouw; }
            set { _isVrouw = value; RaisePropertyChanged("IsVrouw"); }
        }

        public DateTime? Geboortedatum
        {
            get { return _geboortedatum; }
            set { _geboortedatum = value; RaisePropertyChanged("Geboortedatum"); }
        }

        public string Geboorteplaats
        {
            get { return _geboorteplaats; }
            set { _geboorteplaats = value; RaisePropertyChanged("Geboorteplaats"); }
        }

        public DateTime? Overlijdensdatum
        {
            get { return _overlijdensdatum; }
            set { _overlijdensdatum = value; RaisePropertyChanged("Overlijdensdatum"); }
        }

        public string TelefoonPrive
        {
            get { return _telefoonPrive; }
            set { _telefoonPrive = value; RaisePropertyChanged("TelefoonPrive"); }
        }

        public string LinkedIn
        {
            get { return _linkedIn; }
            set { _linkedIn = value; RaisePropertyChanged("LinkedIn"); }
        }

        public string Facebook
        {
            get { return _facebook; }
            set { _facebook = value; RaisePropertyChanged("Facebook"); }
        }

        public string Twitter
        {
            get { return _twitter; }
            set { _twitter = value; RaisePropertyChanged("Twitter"); }
        }

        public Guid? CrmPersonId
        {
            get { return _crmPersonId; }
            set { _crmPersonId = value; RaisePropertyChanged("CrmPersonId"); }
        }

        public string CrmPersonName
        {
            get { return _crmPersonName; }
            set { _crmPersonName = value; RaisePropertyChanged("CrmPersonName"); }
        }

        public virtual PersoonFoto PersoonFoto
        {
            get { return _persoonFoto; }
            set { _persoonFoto = value; RaisePropertyChanged("PersoonFoto"); }
        }

        public virtual ObservableCollection<Persoonsdocument> Documenten
        {
            get { return _documenten; }
            set { _documenten = value; RaisePropertyChanged("Documenten"); }
        }

        public virtual ObservableCollection<Kindrelatie> IsKindrelaties
        {
            get { return _isKindrelaties; }
            set { _isKindrelaties = value; RaisePropertyChanged("IsKindrelaties"); }
        }

        public virtual ObservableCollection<Kindrelatie> IsOuderrelaties
        {
            get { return _isOuderrelaties; }
            set { _isOuderrelaties = value; RaisePropertyChanged("IsOuderrelaties"); }
        }

        public virtual ObservableCollection<Partnerrelatie> Partnerrelaties
        {
            get { return _partnerrelaties; }
            set { _partnerrelaties = value; RaisePropertyChanged("Partnerrelaties"); }
        }

      public string DisplayText => VolledigeNaam;

      /// <summary>
      /// Makes the given person the partner of this one.
      /// </summary>
      public void CreatePartner(Persoon partner)
      {
          Partnerrelaties.Add(new Partnerrelatie { Persoon1 = this, Persoon2 = partner });
      }

      public override string ToString() => DisplayText ?? base.ToString();

        public class Metadata
        {
        }
    }
}
