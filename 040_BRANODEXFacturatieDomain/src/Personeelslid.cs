using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A member of staff, as invoicing sees them.
    /// </summary>
    [DisplayName("Personeelslid")]
    [MetadataType(typeof(Metadata))]
    public class Personeelslid : EntityBase, IEntity
    {
        private int _iD;
        private string _volledigeNaam;
        private int? _functieID;
        private int? _afdelingID;
        private int? _entiteitID;
        private DateTime? _datumUitDienst;
        private DateTime? _overlijdensdatum;
        private bool _isAccountant;
        private bool _isClientbegeleider;
        private bool _isDeclarant;
        private bool _isFiscaalAdviseur;
        private bool _isKwaliteitsbeoordelaar;
        private Functie _functie;
        private ObservableCollection<PersoneelTariefcode> _personeelTariefcodes;

        public Personeelslid()
        {
            PersoneelTariefcodes = new ObservableCollection<PersoneelTariefcode>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string VolledigeNaam
        {
            get { return _volledigeNaam; }
            set { _volledigeNaam = value; RaisePropertyChanged("VolledigeNaam"); }
        }

        public int? FunctieID
        {
            get { return _functieID; }
            set { _functieID = value; RaisePropertyChanged("FunctieID"); }
        }

        public int? AfdelingID
        {
            get { return _afdelingID; }
            set { _afdelingID = value; RaisePropertyChanged("AfdelingID"); }
        }

        public int? EntiteitID
        {
            get { return _entiteitID; }
            set { _entiteitID = value; RaisePropertyChanged("EntiteitID"); }
        }

        public DateTime? DatumUitDienst
        {
            get { return _datumUitDienst; }
            set { _datumUitDienst = value; RaisePropertyChanged("DatumUitDienst"); }
        }

        public DateTime? Overlijdensdatum
        {
            get { return _overlijdensdatum; }
            set { _overlijdensdatum = value; RaisePropertyChanged("Overlijdensdatum"); }
        }

        public bool IsAccountant
        {
            get { return _isAccountant; }
            set { _isAccountant = value; RaisePropertyChanged("IsAccountant"); }
        }

        public bool IsClientbegeleider
        {
            get { return _isClientbegeleider; }
            set { _isClientbegeleider = value; RaisePropertyChanged("IsClientbegeleider"); }
        }

        public bool IsDeclarant
        {
            get { return _isDeclarant; }
            set { _isDeclarant = value; RaisePropertyChanged("IsDeclarant"); }
        }

        public bool IsFiscaalAdviseur
        {
            get { return _isFiscaalAdviseur; }
            set { _isFiscaalAdviseur = value; RaisePropertyChanged("IsFiscaalAdviseur"); }
        }

        public bool IsKwaliteitsbeoordelaar
        {
            get { return _isKwaliteitsbeoordelaar; }
            set { _isKwaliteitsbeoordelaar = value; RaisePropertyChanged("IsKwaliteitsbeoordelaar"); }
        }

        public virtual Functie Functie
        {
            get { return _functie; }
            set { _functie = value; RaisePropertyChanged("Functie"); }
        }

        public virtual ObservableCollection<PersoneelTariefcode> PersoneelTariefcodes
        {
            get { return _personeelTariefcodes; }
            set { _personeelTariefcodes = value; RaisePropertyChanged("PersoneelTariefcodes"); }
        }

      public string DisplayText => VolledigeNaam;

      public override string ToString() => DisplayText ?? base.ToString();

        private string _gebruikersnaam;

        public string Gebruikersnaam
        {
            get { return _gebruikersnaam; }
            set { _gebruikersnaam = value; RaisePropertyChanged("Gebruikersnaam"); }
        }

      /// <summary>
      /// The rate code of the staff member that applies today, with its hourly rate today.
      /// </summary>
      public TariefcodePlusUurtarief CurrentTariefcodePlusUurtarief
      {
          get
          {
              var vandaag = DateTime.Today;
              var tariefcode = System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.OrderByDescending(PersoneelTariefcodes, p => p.Startdatum),
                  p => (p.Startdatum == null || p.Startdatum <= vandaag) && (p.Einddatum == null || p.Einddatum >= vandaag))?.Tariefcode;
              return tariefcode?.TariefcodePlusCurrentUurtarief;
          }
      }

        public class Metadata
        {
        }
    }
}
