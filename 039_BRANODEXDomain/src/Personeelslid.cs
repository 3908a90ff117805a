using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A member of staff of the office.
    /// </summary>
    [DisplayName("Personeelslid")]
    [MetadataType(typeof(Metadata))]
    public class Personeelslid : EntityBase, IEntity
    {
        private int _iD;
        private string _wachtwoord;
        private bool _isVervallen;
        private string _computer;
        private DateTime? _datumAangemeld;
        private DateTime? _datumUitDienst;
        private DateTime? _geboortedatum;
        private DateTime? _overlijdensdatum;
        private string _gebruikersnaam;
        private bool _isAccountant;
        private bool _isClientbegeleider;
        private bool _isDeclarant;
        private bool _isFiscaalAdviseur;
        private bool _isKwaliteitsbeoordelaar;
        private string _personeelsID;
        private string _volledigeNaam;
        private PersoneelslidDetails _details;
        private ObservableCollection<PersoneelslidRol> _personeelslidRollen;

        public Personeelslid()
        {
            PersoneelslidRollen = new ObservableCollection<PersoneelslidRol>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Wachtwoord
        {
            get { return _wachtwoord; }
            set { _wachtwoord = value; RaisePropertyChanged("Wachtwoord"); }
        }

        public bool IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; RaisePropertyChanged("IsVervallen"); }
        }

        public string Computer
        {
            get { return _computer; }
            set { _computer = value; RaisePropertyChanged("Computer"); }
        }

        public DateTime? DatumAangemeld
        {
            get { return _datumAangemeld; }
            set { _datumAangemeld = value; RaisePropertyChanged("DatumAangemeld"); }
        }

        public DateTime? DatumUitDienst
        {
            get { return _datumUitDienst; }
            set { _datumUitDienst = value; RaisePropertyChanged("DatumUitDienst"); }
        }

        public DateTime? Geboortedatum
        {
            get { return _geboortedatum; }
            set { _geboortedatum = value; RaisePropertyChanged("Geboortedatum"); }
        }

        public DateTime? Overlijdensdatum
        {
            get { return _overlijdensdatum; }
            set { _overlijdensdatum = value; RaisePropertyChanged("Overlijdensdatum"); }
        }

        public string Gebruikersnaam
        {
            get { return _gebruikersnaam; }
            set { _gebruikersnaam = value; RaisePropertyChanged("Gebruikersnaam"); }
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

        public string PersoneelsID
        {
            get { return _personeelsID; }
            set { _personeelsID = value; RaisePropertyChanged("PersoneelsID"); }
        }

        public string VolledigeNaam
        {
            get { return _volledigeNaam; }
            set { _volledigeNaam = value; RaisePropertyChanged("VolledigeNaam"); }
        }

        public virtual PersoneelslidDetails Details
        {
            get { return _details; }
            set { _details = value; RaisePropertyChanged("Details"); }
        }

        public virtual ObservableCollection<PersoneelslidRol> PersoneelslidRollen
        {
            get { return _personeelslidRollen; }
            set { _personeelslidRollen = value; RaisePropertyChanged("PersoneelslidRollen"); }
        }

      public override string ToString() => VolledigeNaam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
